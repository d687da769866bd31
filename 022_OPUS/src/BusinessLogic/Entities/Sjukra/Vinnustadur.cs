using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class vinnustadur
    {

        private int? vskmField;

        private bool vskmFieldSpecified;

        private string kennitalaField;

        private string heitiField;

        private string heimiliField;

        private string postfangField;

        private string[] textField;
        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public int? vskm
        {
            get
            {
                return this.vskmField;
            }
            set
            {
                this.vskmField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool vskmSpecified
        {
            get
            {
                return this.vskmFieldSpecified;
            }
            set
            {
                this.vskmFieldSpecified = value;
            }
        }
        public string kennitala
        {
            get
            {
                return this.kennitalaField;
            }
            set
            {
                this.kennitalaField = value;
            }
        }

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

        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public string heimili
        {
            get
            {
                return this.heimiliField;
            }
            set
            {
                this.heimiliField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public string postfang
        {
            get
            {
                return this.postfangField;
            }
            set
            {
                this.postfangField = value;
            }
        }

        [System.Xml.Serialization.XmlTextAttribute()]
        public string[] Text
        {
            get
            {
                return this.textField;
            }
            set
            {
                this.textField = value;
            }
        }
    }
}
