using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities.Sjukra
{

    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class sjuklingur
    {

        private string kennitalaField;

        private string nafnField;

        private string heimiliField;

        private string postfangField;

        private string[] textField;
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
        public string nafn
        {
            get
            {
                return this.nafnField;
            }
            set
            {
                this.nafnField = value;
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
