using System.CodeDom.Compiler;
using System.Diagnostics;
using System.ComponentModel;
using System.Xml.Serialization;
using System;
namespace OPUS.DataAccess.Dental.TandenV1
{
    [GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [SerializableAttribute()]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    [XmlTypeAttribute(AnonymousType=true)]
    public partial class ClaimTypeTreatment : TreatmentCombinationType
    {

        private string alternatetreatmentField;

        private string toothField;

        private string positionField;

        private System.DateTime dateField;

        private string priceField;

        [XmlElementAttribute("alternate-treatment")]
        public string alternatetreatment
        {
            get
            {
                return this.alternatetreatmentField;
            }
            set
            {
                this.alternatetreatmentField = value;
            }
        }

        public string tooth
        {
            get
            {
                return this.toothField;
            }
            set
            {
                this.toothField = value;
            }
        }

        public string position
        {
            get
            {
                return this.positionField;
            }
            set
            {
                this.positionField = value;
            }
        }

        [XmlElementAttribute(DataType="date")]
        public System.DateTime date
        {
            get
            {
                return this.dateField;
            }
            set
            {
                this.dateField = value;
            }
        }

        [XmlElementAttribute(DataType="positiveInteger")]
        public string price
        {
            get
            {
                return this.priceField;
            }
            set
            {
                this.priceField = value;
            }
        }
    }

    [GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [SerializableAttribute()]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    [XmlTypeAttribute(AnonymousType=true)]
    public partial class SubmitClaimRequestTypeAtbusage
    {

        private string atbusagecountField;

        private string teethcountField;

        private string untreatedteethcountField;

        [XmlElementAttribute("atb-usage-count", DataType="positiveInteger")]
        public string atbusagecount
        {
            get
            {
                return this.atbusagecountField;
            }
            set
            {
                this.atbusagecountField = value;
            }
        }

        [XmlElementAttribute("teeth-count", DataType="nonNegativeInteger")]
        public string teethcount
        {
            get
            {
                return this.teethcountField;
            }
            set
            {
                this.teethcountField = value;
            }
        }

        [XmlElementAttribute("untreated-teeth-count", DataType="nonNegativeInteger")]
        public string untreatedteethcount
        {
            get
            {
                return this.untreatedteethcountField;
            }
            set
            {
                this.untreatedteethcountField = value;
            }
        }
    }
}
