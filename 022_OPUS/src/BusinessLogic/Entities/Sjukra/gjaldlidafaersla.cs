namespace OPUS.BusinessLogic.Entities.Sjukra {
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true)]
    [System.Xml.Serialization.XmlRootAttribute(Namespace="", IsNullable=false)]
    public partial class gjaldlidafaersla {
        
        private string numer_gjaldlidafaersluField;
        
        private System.DateTime dags_verksField;
        
        private string adgerdarnumerField;
        
        private string gjaldlidurField;
        
        private string heiti_gjaldlidarField;
        
        private string fjoldiField;
        
        private string svaediField;
        
        private string floturField;
        
        private string stada_sjuklings_kodiField;
        
        private string endurgreidsluhlutfall_siField;
        
        private string gjaldskrarverd_siField;
        
        private string endurgreidsla_siField;
        
        private string verd_laeknisField;
        
        /// <remarks/>
        public string numer_gjaldlidafaerslu {
            get {
                return this.numer_gjaldlidafaersluField;
            }
            set {
                this.numer_gjaldlidafaersluField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime dags_verks {
            get {
                return this.dags_verksField;
            }
            set {
                this.dags_verksField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public string adgerdarnumer {
            get {
                return this.adgerdarnumerField;
            }
            set {
                this.adgerdarnumerField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public string gjaldlidur {
            get {
                return this.gjaldlidurField;
            }
            set {
                this.gjaldlidurField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public string heiti_gjaldlidar {
            get {
                return this.heiti_gjaldlidarField;
            }
            set {
                this.heiti_gjaldlidarField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
        public string fjoldi {
            get {
                return this.fjoldiField;
            }
            set {
                this.fjoldiField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public string svaedi {
            get {
                return this.svaediField;
            }
            set {
                this.svaediField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public string flotur {
            get {
                return this.floturField;
            }
            set {
                this.floturField = value;
            }
        }
        
        /// <remarks/>
        public string stada_sjuklings_kodi {
            get {
                return this.stada_sjuklings_kodiField;
            }
            set {
                this.stada_sjuklings_kodiField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
        public string endurgreidsluhlutfall_si {
            get {
                return this.endurgreidsluhlutfall_siField;
            }
            set {
                this.endurgreidsluhlutfall_siField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
        public string gjaldskrarverd_si {
            get {
                return this.gjaldskrarverd_siField;
            }
            set {
                this.gjaldskrarverd_siField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
        public string endurgreidsla_si {
            get {
                return this.endurgreidsla_siField;
            }
            set {
                this.endurgreidsla_siField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="integer")]
        public string verd_laeknis {
            get {
                return this.verd_laeknisField;
            }
            set {
                this.verd_laeknisField = value;
            }
        }
    }

}
