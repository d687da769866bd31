using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class TLK_reikningur
    {

        private string numer_reikningsField;

        private string tilvisun_bakfaersluField;

        private string kennitala_vinnustadarField;

        private string heiti_vinnustadarField;

        private string kennitala_eiganda_reikningsField;

        private string heiti_eiganda_reikningsField;

        private string kennitala_tannlaeknisField;

        private string heiti_tannlaeknisField;

        private string kennitala_sjuklingsField;

        private string nafn_sjuklingsField;

        private System.DateTime dags_reikningsField;

        private gjaldlidafaersla[] gjaldlidafaerslurField;
        [System.Xml.Serialization.XmlElementAttribute(DataType = "integer")]
        public string numer_reiknings
        {
            get
            {
                return this.numer_reikningsField;
            }
            set
            {
                this.numer_reikningsField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(DataType = "integer", IsNullable = true)]
        public string tilvisun_bakfaerslu
        {
            get
            {
                return this.tilvisun_bakfaersluField;
            }
            set
            {
                this.tilvisun_bakfaersluField = value;
            }
        }

        public string kennitala_vinnustadar
        {
            get
            {
                return this.kennitala_vinnustadarField;
            }
            set
            {
                this.kennitala_vinnustadarField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public string heiti_vinnustadar
        {
            get
            {
                return this.heiti_vinnustadarField;
            }
            set
            {
                this.heiti_vinnustadarField = value;
            }
        }

        public string kennitala_eiganda_reiknings
        {
            get
            {
                return this.kennitala_eiganda_reikningsField;
            }
            set
            {
                this.kennitala_eiganda_reikningsField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public string heiti_eiganda_reiknings
        {
            get
            {
                return this.heiti_eiganda_reikningsField;
            }
            set
            {
                this.heiti_eiganda_reikningsField = value;
            }
        }

        public string kennitala_tannlaeknis
        {
            get
            {
                return this.kennitala_tannlaeknisField;
            }
            set
            {
                this.kennitala_tannlaeknisField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public string heiti_tannlaeknis
        {
            get
            {
                return this.heiti_tannlaeknisField;
            }
            set
            {
                this.heiti_tannlaeknisField = value;
            }
        }

        public string kennitala_sjuklings
        {
            get
            {
                return this.kennitala_sjuklingsField;
            }
            set
            {
                this.kennitala_sjuklingsField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public string nafn_sjuklings
        {
            get
            {
                return this.nafn_sjuklingsField;
            }
            set
            {
                this.nafn_sjuklingsField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(DataType = "date")]
        public System.DateTime dags_reiknings
        {
            get
            {
                return this.dags_reikningsField;
            }
            set
            {
                this.dags_reikningsField = value;
            }
        }

        [System.Xml.Serialization.XmlArrayItemAttribute("gjaldlidafaersla", IsNullable = false)]
        public gjaldlidafaersla[] gjaldlidafaerslur
        {
            get
            {
                return this.gjaldlidafaerslurField;
            }
            set
            {
                this.gjaldlidafaerslurField = value;
            }
        }
    }
}
