namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class tlkumsoknVirk_medferd
    {

        private int stadsetningField;

        private bool stadsetningFieldSpecified;

        private System.DateTime medferd_dagsfraField;

        private bool medferd_dagsfraFieldSpecified;

        private int lengd_medferdarField;

        private bool lengd_medferdarFieldSpecified;

        private int aaetladur_kostnadurField;

        private bool aaetladur_kostnadurFieldSpecified;
        public int stadsetning
        {
            get
            {
                return this.stadsetningField;
            }
            set
            {
                this.stadsetningField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool stadsetningSpecified
        {
            get
            {
                return this.stadsetningFieldSpecified;
            }
            set
            {
                this.stadsetningFieldSpecified = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(DataType = "date")]
        public System.DateTime medferd_dagsfra
        {
            get
            {
                return this.medferd_dagsfraField;
            }
            set
            {
                this.medferd_dagsfraField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool medferd_dagsfraSpecified
        {
            get
            {
                return this.medferd_dagsfraFieldSpecified;
            }
            set
            {
                this.medferd_dagsfraFieldSpecified = value;
            }
        }

        public int lengd_medferdar
        {
            get
            {
                return this.lengd_medferdarField;
            }
            set
            {
                this.lengd_medferdarField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool lengd_medferdarSpecified
        {
            get
            {
                return this.lengd_medferdarFieldSpecified;
            }
            set
            {
                this.lengd_medferdarFieldSpecified = value;
            }
        }

        public int aaetladur_kostnadur
        {
            get
            {
                return this.aaetladur_kostnadurField;
            }
            set
            {
                this.aaetladur_kostnadurField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool aaetladur_kostnadurSpecified
        {
            get
            {
                return this.aaetladur_kostnadurFieldSpecified;
            }
            set
            {
                this.aaetladur_kostnadurFieldSpecified = value;
            }
        }
    }
}
