using System.Xml.Serialization;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace = "", IsNullable = false)]
    public class lina
    {

        private string numergjaldlidafaersluField;

        private string adgerdarnumerField;

        private string kodiField;

        private string heitiField;

        private string fjoldiField;

        private string svaediField;

        private string floturField;
        [System.Xml.Serialization.XmlElementAttribute(DataType = "integer")]
        public string numergjaldlidafaerslu
        {
            get
            {
                return this.numergjaldlidafaersluField;
            }
            set
            {
                this.numergjaldlidafaersluField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public string adgerdarnumer
        {
            get
            {
                return this.adgerdarnumerField;
            }
            set
            {
                this.adgerdarnumerField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(IsNullable = true)]
        public string kodi
        {
            get
            {
                return this.kodiField;
            }
            set
            {
                this.kodiField = value;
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

        [System.Xml.Serialization.XmlElementAttribute(DataType = "integer")]
        public string fjoldi
        {
            get
            {
                return this.fjoldiField;
            }
            set
            {
                this.fjoldiField = value;
            }
        }

        public string svaedi
        {
            get
            {
                return this.svaediField;
            }
            set
            {
                this.svaediField = value;
            }
        }

        public string flotur
        {
            get
            {
                return this.floturField;
            }
            set
            {
                this.floturField = value;
            }
        }
    }
}
