using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class fylgiskjal
    {

        private string heitiField;

        private string innihaldField;

        private int tegundField;

        private bool tegundFieldSpecified;
        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public string heiti
        {
            get
            {
                return this.heitiField;
            }
            set
            {
                this.heitiField = value;
            }
        }

        public string innihald
        {
            get
            {
                return this.innihaldField;
            }
            set
            {
                this.innihaldField = value;
            }
        }

        public int tegund
        {
            get
            {
                return this.tegundField;
            }
            set
            {
                this.tegundField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool tegundSpecified
        {
            get
            {
                return this.tegundFieldSpecified;
            }
            set
            {
                this.tegundFieldSpecified = value;
            }
        }
    }
}
