namespace OPUS.BusinessLogic.Entities.Sjukra
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class tlkumsoknGreining
    {

        private int klofinn_gomurField;

        private bool klofinn_gomurFieldSpecified;

        private int heilkenniField;

        private bool heilkenniFieldSpecified;

        private int tannvontunField;

        private bool tannvontunFieldSpecified;

        private int alvarleg_tilvikField;

        private bool alvarleg_tilvikFieldSpecified;

        private int slysaatburdurField;

        private bool slysaatburdurFieldSpecified;
        public int klofinn_gomur
        {
            get
            {
                return this.klofinn_gomurField;
            }
            set
            {
                this.klofinn_gomurField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool klofinn_gomurSpecified
        {
            get
            {
                return this.klofinn_gomurFieldSpecified;
            }
            set
            {
                this.klofinn_gomurFieldSpecified = value;
            }
        }

        public int heilkenni
        {
            get
            {
                return this.heilkenniField;
            }
            set
            {
                this.heilkenniField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool heilkenniSpecified
        {
            get
            {
                return this.heilkenniFieldSpecified;
            }
            set
            {
                this.heilkenniFieldSpecified = value;
            }
        }

        public int tannvontun
        {
            get
            {
                return this.tannvontunField;
            }
            set
            {
                this.tannvontunField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool tannvontunSpecified
        {
            get
            {
                return this.tannvontunFieldSpecified;
            }
            set
            {
                this.tannvontunFieldSpecified = value;
            }
        }

        public int alvarleg_tilvik
        {
            get
            {
                return this.alvarleg_tilvikField;
            }
            set
            {
                this.alvarleg_tilvikField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool alvarleg_tilvikSpecified
        {
            get
            {
                return this.alvarleg_tilvikFieldSpecified;
            }
            set
            {
                this.alvarleg_tilvikFieldSpecified = value;
            }
        }

        public int slysaatburdur
        {
            get
            {
                return this.slysaatburdurField;
            }
            set
            {
                this.slysaatburdurField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool slysaatburdurSpecified
        {
            get
            {
                return this.slysaatburdurFieldSpecified;
            }
            set
            {
                this.slysaatburdurFieldSpecified = value;
            }
        }
    }
}
