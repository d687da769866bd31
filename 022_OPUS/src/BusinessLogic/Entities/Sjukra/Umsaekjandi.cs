using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class umsaekjandi
    {

        private string kennitalaField;

        private string nafnField;

        private string tegundstarfsField;

        private string adseturField;

        private string radnumeradsetursField;

        private string radnumeradseturstextiField;

        private string simiField;

        private string netfangField;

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

        [System.Xml.Serialization.XmlElementAttribute(DataType = "integer")]
        public string tegundstarfs
        {
            get
            {
                return this.tegundstarfsField;
            }
            set
            {
                this.tegundstarfsField = value;
            }
        }

        public string adsetur
        {
            get
            {
                return this.adseturField;
            }
            set
            {
                this.adseturField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(DataType = "integer")]
        public string radnumeradseturs
        {
            get
            {
                return this.radnumeradsetursField;
            }
            set
            {
                this.radnumeradsetursField = value;
            }
        }

        public string radnumeradseturstexti
        {
            get
            {
                return this.radnumeradseturstextiField;
            }
            set
            {
                this.radnumeradseturstextiField = value;
            }
        }

        public string simi
        {
            get
            {
                return this.simiField;
            }
            set
            {
                this.simiField = value;
            }
        }

        public string netfang
        {
            get
            {
                return this.netfangField;
            }
            set
            {
                this.netfangField = value;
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
