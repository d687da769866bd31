namespace OPUS.DataAccess.Dental.TandenV7 {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationResponse4Type : AsyncResponseContentType {
        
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.SubscriptionDentalCareNotificationResponse4Type(OPUS.DataAccess.Dental.TandenV7.SubscriptionDentalCareNotificationResponse4Type msg)
        {
            OPUS.DataAccess.Dental.TandenV8.SubscriptionDentalCareNotificationResponse4Type items =
                new OPUS.DataAccess.Dental.TandenV8.SubscriptionDentalCareNotificationResponse4Type
                {
                    requestid = msg.requestid,
                    contractid = msg.contractid,
                    totalreimbursementamount = msg.totalreimbursementamount,
                    rfrid = msg.rfrid,
                    rfrstatus = (OPUS.DataAccess.Dental.TandenV8.RfrStatus)msg.rfrstatus,
                    rfrstatusSpecified = msg.rfrstatusSpecified
                };

            if (msg.commentary != null)
            {
                items.commentary = new OPUS.DataAccess.Dental.TandenV8.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                {
                    items.commentary[i] = new OPUS.DataAccess.Dental.TandenV8.CommentaryType
                        {
                            code = msg.commentary[i].code,
                            commentary = msg.commentary[i].commentary,
                            id = msg.commentary[i].id
                        };
                }
            }

            return items;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SendAttachmentResponse2Type : AsyncResponseContentType {

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.SendAttachmentResponse2Type(OPUS.DataAccess.Dental.TandenV7.SendAttachmentResponse2Type msg)
        {
            OPUS.DataAccess.Dental.TandenV8.SendAttachmentResponse2Type items =
                new OPUS.DataAccess.Dental.TandenV8.SendAttachmentResponse2Type
                    {
                        requestid = msg.requestid,
                    };

            return items;
        }


    }
    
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.PreAssessmentSTBResponse3Type(OPUS.DataAccess.Dental.TandenV7.PreAssessmentSTBResponse3Type msg)
        {
            OPUS.DataAccess.Dental.TandenV8.PreAssessmentSTBResponse3Type items =
                new OPUS.DataAccess.Dental.TandenV8.PreAssessmentSTBResponse3Type
                    {
                        requestid = msg.requestid,
                        pastbid = msg.pastbid,
                        pastbstatus = (OPUS.DataAccess.Dental.TandenV8.PASTBStatusType)msg.pastbstatus,
                        validfrom = msg.validfrom,
                        validfromSpecified = msg.validfromSpecified,
                        validto = msg.validto,
                        validtoSpecified = msg.validtoSpecified
                    };

            if (msg.commentary != null)
            {
                items.commentary = new OPUS.DataAccess.Dental.TandenV8.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                {
                    items.commentary[i] = new OPUS.DataAccess.Dental.TandenV8.CommentaryType
                        {
                            code = msg.commentary[i].code,
                            commentary = msg.commentary[i].commentary,
                            id = msg.commentary[i].id
                        };
                }
            }

            return items;
        }
    }
    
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.PreAssessmentClaimResponse4Type(OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse4Type msg)
        {
            OPUS.DataAccess.Dental.TandenV8.PreAssessmentClaimResponse4Type items =
                new OPUS.DataAccess.Dental.TandenV8.PreAssessmentClaimResponse4Type
                    {
                        requestid = msg.requestid,
                        claimid = msg.claimid,
                        claimstatus = (OPUS.DataAccess.Dental.TandenV8.ClaimStatusType)msg.claimstatus,
                        obsoleteclaimid = msg.obsoleteclaimid
                    };

            items.itemresult = msg.itemresult == null ? null : new OPUS.DataAccess.Dental.TandenV8.PAClaimItemResultType[msg.itemresult.Length];
            for (int i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                items.itemresult[i] = new OPUS.DataAccess.Dental.TandenV8.PAClaimItemResultType
                    {
                        status = (OPUS.DataAccess.Dental.TandenV8.PAClaimItemStatusType)msg.itemresult[i].status,
                        reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                        diagnosis = msg.itemresult[i].diagnosis,
                        treatment = msg.itemresult[i].treatment,
                        tooth = msg.itemresult[i].tooth,
                        position = msg.itemresult[i].position,
                        itemid = msg.itemresult[i].itemid
                    };
            }

            if (msg.commentary != null)
            {
                items.commentary = new OPUS.DataAccess.Dental.TandenV8.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                {
                    items.commentary[i] = new OPUS.DataAccess.Dental.TandenV8.CommentaryType
                        {
                            code = msg.commentary[i].code,
                            commentary = msg.commentary[i].commentary,
                            id = msg.commentary[i].id
                        };
                }
            }

            return items;
        }
    }
    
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.PreAssessmentClaimResponse3Type(OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse3Type msg)
        {
            OPUS.DataAccess.Dental.TandenV8.PreAssessmentClaimResponse3Type items =
                new OPUS.DataAccess.Dental.TandenV8.PreAssessmentClaimResponse3Type
                    {
                        requestid = msg.requestid,
                        claimid = msg.claimid,
                        claimstatus = (OPUS.DataAccess.Dental.TandenV8.ClaimStatusType)msg.claimstatus,
                        obsoleteclaimid = msg.obsoleteclaimid
                    };

            items.itemresult = msg.itemresult == null ? null : new OPUS.DataAccess.Dental.TandenV8.PAClaimItemResultType[msg.itemresult.Length];
            for (int i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                items.itemresult[i] = new OPUS.DataAccess.Dental.TandenV8.PAClaimItemResultType
                    {
                        status = (OPUS.DataAccess.Dental.TandenV8.PAClaimItemStatusType)msg.itemresult[i].status,
                        reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                        diagnosis = msg.itemresult[i].diagnosis,
                        treatment = msg.itemresult[i].treatment,
                        tooth = msg.itemresult[i].tooth,
                        position = msg.itemresult[i].position,
                        itemid = msg.itemresult[i].itemid
                    };
            }

            if (msg.commentary != null)
            {
                items.commentary = new OPUS.DataAccess.Dental.TandenV8.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                {
                    items.commentary[i] = new OPUS.DataAccess.Dental.TandenV8.CommentaryType
                        {
                            code = msg.commentary[i].code,
                            commentary = msg.commentary[i].commentary,
                            id = msg.commentary[i].id
                        };
                }
            }

            return items;
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimResponse5Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private decimal claimamountField;

        private bool claimamountFieldSpecified;
        
        private decimal municipalamountField;

        private bool municipalamountFieldSpecified;
        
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

        [System.Xml.Serialization.XmlElementAttribute("municipal-amount")]
        public decimal municipalamount {
            get {
                return this.municipalamountField;
            }
            set {
                this.municipalamountField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool municipalamountSpecified {
            get {
                return this.municipalamountFieldSpecified;
            }
            set {
                this.municipalamountFieldSpecified = value;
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.SubmitClaimResponse5Type(OPUS.DataAccess.Dental.TandenV7.SubmitClaimResponse5Type msg)
        {
            OPUS.DataAccess.Dental.TandenV8.SubmitClaimResponse5Type items =
                new OPUS.DataAccess.Dental.TandenV8.SubmitClaimResponse5Type
                    {
                        requestid = msg.requestid,
                        claimid = msg.claimid,
                        claimstatus = (OPUS.DataAccess.Dental.TandenV8.ClaimStatusType) msg.claimstatus,
                        claimamount = msg.claimamount,
                        claimamountSpecified = msg.claimamountFieldSpecified
                    };

            items.itemresult = msg.itemresult == null ? null : new OPUS.DataAccess.Dental.TandenV8.ClaimItemResultType[msg.itemresult.Length];
            for (int i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                items.itemresult[i] = new OPUS.DataAccess.Dental.TandenV8.ClaimItemResultType
                {
                    itemid = msg.itemresult[i].itemid,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    status = (OPUS.DataAccess.Dental.TandenV8.ClaimItemStatusType)msg.itemresult[i].status
                };
            }

            if (msg.commentary != null)
            {
                items.commentary = new OPUS.DataAccess.Dental.TandenV8.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                {
                    items.commentary[i] = new OPUS.DataAccess.Dental.TandenV8.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id
                    };
                }
            }

            return items;
        }
    }
    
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.SubmitClaimResponse4Type(OPUS.DataAccess.Dental.TandenV7.SubmitClaimResponse4Type msg)
        {
            OPUS.DataAccess.Dental.TandenV8.SubmitClaimResponse4Type items =
                new OPUS.DataAccess.Dental.TandenV8.SubmitClaimResponse4Type
                    {
                        requestid = msg.requestid,
                        claimid = msg.claimid,
                        claimstatus = (OPUS.DataAccess.Dental.TandenV8.ClaimStatusType)msg.claimstatus,
                        claimamount = msg.claimamount,
                        claimamountSpecified = msg.claimamountFieldSpecified
                    };

            items.itemresult = msg.itemresult == null ? null : new OPUS.DataAccess.Dental.TandenV8.ClaimItemResultType[msg.itemresult.Length];
            for (int i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                items.itemresult[i] = new OPUS.DataAccess.Dental.TandenV8.ClaimItemResultType
                {
                    itemid = msg.itemresult[i].itemid,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    status = (OPUS.DataAccess.Dental.TandenV8.ClaimItemStatusType)msg.itemresult[i].status
                };
            }

            if (msg.commentary != null)
            {
                items.commentary = new OPUS.DataAccess.Dental.TandenV8.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                {
                    items.commentary[i] = new OPUS.DataAccess.Dental.TandenV8.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id
                    };
                }
            }

            return items;
        }
    }
    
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.SubmitClaimResponse3Type(OPUS.DataAccess.Dental.TandenV7.SubmitClaimResponse3Type msg)
        {
            OPUS.DataAccess.Dental.TandenV8.SubmitClaimResponse3Type items =
                new OPUS.DataAccess.Dental.TandenV8.SubmitClaimResponse3Type
                    {
                        requestid = msg.requestid,
                        claimid = msg.claimid,
                        claimstatus = (OPUS.DataAccess.Dental.TandenV8.ClaimStatusType)msg.claimstatus,
                        claimamount = msg.claimamount,
                        claimamountSpecified = msg.claimamountFieldSpecified
                    };

            items.itemresult = msg.itemresult == null ? null : new OPUS.DataAccess.Dental.TandenV8.ClaimItemResultType[msg.itemresult.Length];
            for (int i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                items.itemresult[i] = new OPUS.DataAccess.Dental.TandenV8.ClaimItemResultType
                {
                    itemid = msg.itemresult[i].itemid,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    status = (OPUS.DataAccess.Dental.TandenV8.ClaimItemStatusType)msg.itemresult[i].status
                };
            }

            if (msg.commentary != null)
            {
                items.commentary = new OPUS.DataAccess.Dental.TandenV8.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                {
                    items.commentary[i] = new OPUS.DataAccess.Dental.TandenV8.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id
                    };
                }
            }

            return items;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ClaimResponseType : AsyncResponseContentType {
        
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.ClaimResponseType(OPUS.DataAccess.Dental.TandenV7.ClaimResponseType msg)
        {
            OPUS.DataAccess.Dental.TandenV8.ClaimResponseType items =
                new OPUS.DataAccess.Dental.TandenV8.ClaimResponseType
                {
                    claimamount = msg.claimamount,
                    claimid = msg.claimid,
                    requestid = msg.requestid
                };
            

            if (msg.failedreimbursement != null)
            {
                items.failedreimbursement = new OPUS.DataAccess.Dental.TandenV8.ReimbursementType[msg.failedreimbursement.Length];
                for (int i = 0; i < msg.failedreimbursement.Length; i++)
                {
                    items.failedreimbursement[i] = new OPUS.DataAccess.Dental.TandenV8.ReimbursementType
                    {
                        itemid = msg.failedreimbursement[i].itemid,
                        reimbursementcomment = msg.failedreimbursement[i].reimbursementcomment
                    };
                }
            }

            return items;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TestRoundTripResponseType : AsyncResponseContentType {

        public static explicit operator OPUS.DataAccess.Dental.TandenV8.TestRoundTripResponseType(OPUS.DataAccess.Dental.TandenV7.TestRoundTripResponseType msg)
        {
            OPUS.DataAccess.Dental.TandenV8.TestRoundTripResponseType items =
                new OPUS.DataAccess.Dental.TandenV8.TestRoundTripResponseType
                    {
                        requestid = msg.requestid,
                    };

            return items;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class QueueEmptyResponseType : AsyncResponseContentType {
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimItemResult5Type {
        
        private ValidateClaimItemStatusType statusField;
        
        private bool fteField;
        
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
        
        public bool fte {
            get {
                return this.fteField;
            }
            set {
                this.fteField = value;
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimItemResultType {
        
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
}
