namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class tlkumsoknAverkavottord
    {

        private int slysastadurField;

        private System.DateTime dagsslysField;

        private System.DateTime dagsfyrstukynniField;

        private string lysingField;

        private string greinargerdField;

        private string hvadamedferdField;

        private string fyrirhugudmedferdField;

        private string astandtannaField;

        private string fyrrividgerdirField;

        private string fyrritannlaeknirField;
        public int slysastadur
        {
            get
            {
                return this.slysastadurField;
            }
            set
            {
                this.slysastadurField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(DataType = "date")]
        public System.DateTime dagsslys
        {
            get
            {
                return this.dagsslysField;
            }
            set
            {
                this.dagsslysField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(DataType = "date")]
        public System.DateTime dagsfyrstukynni
        {
            get
            {
                return this.dagsfyrstukynniField;
            }
            set
            {
                this.dagsfyrstukynniField = value;
            }
        }

        public string lysing
        {
            get
            {
                return this.lysingField;
            }
            set
            {
                this.lysingField = value;
            }
        }

        public string greinargerd
        {
            get
            {
                return this.greinargerdField;
            }
            set
            {
                this.greinargerdField = value;
            }
        }

        public string hvadamedferd
        {
            get
            {
                return this.hvadamedferdField;
            }
            set
            {
                this.hvadamedferdField = value;
            }
        }

        public string fyrirhugudmedferd
        {
            get
            {
                return this.fyrirhugudmedferdField;
            }
            set
            {
                this.fyrirhugudmedferdField = value;
            }
        }

        public string astandtanna
        {
            get
            {
                return this.astandtannaField;
            }
            set
            {
                this.astandtannaField = value;
            }
        }

        public string fyrrividgerdir
        {
            get
            {
                return this.fyrrividgerdirField;
            }
            set
            {
                this.fyrrividgerdirField = value;
            }
        }

        public string fyrritannlaeknir
        {
            get
            {
                return this.fyrritannlaeknirField;
            }
            set
            {
                this.fyrritannlaeknirField = value;
            }
        }
    }
}
