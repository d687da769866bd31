using System;

namespace OPUS.BusinessLogic.Sjukra
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name = "GreidsluYfirlitSvarType", Namespace = "http://schemas.datacontract.org/2004/07/tlk.Klasar")]
    [System.SerializableAttribute()]
    public partial class GreidsluYfirlitSvarType : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
    {

        [System.NonSerialized]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string bankareikningurField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.DateTime dagsetningField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int eftirstodvarField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int greidslaField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.DateTime greidsludagurField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string heitiField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string heitikerfisField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string kennitalaField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string kennitalabankaField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string kerfiField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int linunumerField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string manudurField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int radnumerField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string sedilnumerbankaField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string skyringField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int vskmField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int vskmutgefandaField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData
        {
            get
            {
                return this.extensionDataField;
            }
            set
            {
                this.extensionDataField = value;
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string bankareikningur
        {
            get
            {
                return this.bankareikningurField;
            }
            set
            {
                if ((object.ReferenceEquals(this.bankareikningurField, value) != true))
                {
                    this.bankareikningurField = value;
                    this.RaisePropertyChanged("bankareikningur");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.DateTime dagsetning
        {
            get
            {
                return this.dagsetningField;
            }
            set
            {
                if ((this.dagsetningField.Equals(value) != true))
                {
                    this.dagsetningField = value;
                    this.RaisePropertyChanged("dagsetning");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public int eftirstodvar
        {
            get
            {
                return this.eftirstodvarField;
            }
            set
            {
                if ((this.eftirstodvarField.Equals(value) != true))
                {
                    this.eftirstodvarField = value;
                    this.RaisePropertyChanged("eftirstodvar");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public int greidsla
        {
            get
            {
                return this.greidslaField;
            }
            set
            {
                if ((this.greidslaField.Equals(value) != true))
                {
                    this.greidslaField = value;
                    this.RaisePropertyChanged("greidsla");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.DateTime greidsludagur
        {
            get
            {
                return this.greidsludagurField;
            }
            set
            {
                if ((this.greidsludagurField.Equals(value) != true))
                {
                    this.greidsludagurField = value;
                    this.RaisePropertyChanged("greidsludagur");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string heiti
        {
            get
            {
                return this.heitiField;
            }
            set
            {
                if ((object.ReferenceEquals(this.heitiField, value) != true))
                {
                    this.heitiField = value;
                    this.RaisePropertyChanged("heiti");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string heitikerfis
        {
            get
            {
                return this.heitikerfisField;
            }
            set
            {
                if ((object.ReferenceEquals(this.heitikerfisField, value) != true))
                {
                    this.heitikerfisField = value;
                    this.RaisePropertyChanged("heitikerfis");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string kennitala
        {
            get
            {
                return this.kennitalaField;
            }
            set
            {
                if ((object.ReferenceEquals(this.kennitalaField, value) != true))
                {
                    this.kennitalaField = value;
                    this.RaisePropertyChanged("kennitala");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string kennitalabanka
        {
            get
            {
                return this.kennitalabankaField;
            }
            set
            {
                if ((object.ReferenceEquals(this.kennitalabankaField, value) != true))
                {
                    this.kennitalabankaField = value;
                    this.RaisePropertyChanged("kennitalabanka");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string kerfi
        {
            get
            {
                return this.kerfiField;
            }
            set
            {
                if ((object.ReferenceEquals(this.kerfiField, value) != true))
                {
                    this.kerfiField = value;
                    this.RaisePropertyChanged("kerfi");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public int linunumer
        {
            get
            {
                return this.linunumerField;
            }
            set
            {
                if ((this.linunumerField.Equals(value) != true))
                {
                    this.linunumerField = value;
                    this.RaisePropertyChanged("linunumer");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string manudur
        {
            get
            {
                return this.manudurField;
            }
            set
            {
                if ((object.ReferenceEquals(this.manudurField, value) != true))
                {
                    this.manudurField = value;
                    this.RaisePropertyChanged("manudur");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public int radnumer
        {
            get
            {
                return this.radnumerField;
            }
            set
            {
                if ((this.radnumerField.Equals(value) != true))
                {
                    this.radnumerField = value;
                    this.RaisePropertyChanged("radnumer");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string sedilnumerbanka
        {
            get
            {
                return this.sedilnumerbankaField;
            }
            set
            {
                if ((object.ReferenceEquals(this.sedilnumerbankaField, value) != true))
                {
                    this.sedilnumerbankaField = value;
                    this.RaisePropertyChanged("sedilnumerbanka");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string skyring
        {
            get
            {
                return this.skyringField;
            }
            set
            {
                if ((object.ReferenceEquals(this.skyringField, value) != true))
                {
                    this.skyringField = value;
                    this.RaisePropertyChanged("skyring");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public int vskm
        {
            get
            {
                return this.vskmField;
            }
            set
            {
                if ((this.vskmField.Equals(value) != true))
                {
                    this.vskmField = value;
                    this.RaisePropertyChanged("vskm");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public int vskmutgefanda
        {
            get
            {
                return this.vskmutgefandaField;
            }
            set
            {
                if ((this.vskmutgefandaField.Equals(value) != true))
                {
                    this.vskmutgefandaField = value;
                    this.RaisePropertyChanged("vskmutgefanda");
                }
            }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null))
            {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }

}
