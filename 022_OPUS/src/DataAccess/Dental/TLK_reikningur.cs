using System;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.1432")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class TLK_reikningur
    {
        /// <remarks/>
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

        /// <remarks/>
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

        /// <remarks/>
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

        /// <remarks/>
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

        /// <remarks/>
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

        /// <remarks/>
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

        /// <remarks/>
        public TLK_reikningurGjaldlidafaerslur gjaldlidafaerslur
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

        private string numer_reikningsField;
        private string kennitala_vinnustadarField;
        private string kennitala_eiganda_reikningsField;
        private string kennitala_tannlaeknisField;
        private string kennitala_sjuklingsField;

        private System.DateTime dags_reikningsField;

        private TLK_reikningurGjaldlidafaerslur gjaldlidafaerslurField;
    }
}
