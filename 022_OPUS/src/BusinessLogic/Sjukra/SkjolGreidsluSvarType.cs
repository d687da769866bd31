using System;

namespace OPUS.BusinessLogic.Sjukra
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name = "SkjolGreidsluSvarType", Namespace = "http://schemas.datacontract.org/2004/07/tlk.Klasar")]
    [System.SerializableAttribute()]
    public partial class SkjolGreidsluSvarType : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
    {

        [System.NonSerialized]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int fjarhaedField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int linunumerField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int skjalanumersiField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string tilvisunField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string tilvisun2Field;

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
        public int fjarhaed
        {
            get
            {
                return this.fjarhaedField;
            }
            set
            {
                if ((this.fjarhaedField.Equals(value) != true))
                {
                    this.fjarhaedField = value;
                    this.RaisePropertyChanged("fjarhaed");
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
        public int skjalanumersi
        {
            get
            {
                return this.skjalanumersiField;
            }
            set
            {
                if ((this.skjalanumersiField.Equals(value) != true))
                {
                    this.skjalanumersiField = value;
                    this.RaisePropertyChanged("skjalanumersi");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string tilvisun
        {
            get
            {
                return this.tilvisunField;
            }
            set
            {
                if ((object.ReferenceEquals(this.tilvisunField, value) != true))
                {
                    this.tilvisunField = value;
                    this.RaisePropertyChanged("tilvisun");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string tilvisun2
        {
            get
            {
                return this.tilvisun2Field;
            }
            set
            {
                if ((object.ReferenceEquals(this.tilvisun2Field, value) != true))
                {
                    this.tilvisun2Field = value;
                    this.RaisePropertyChanged("tilvisun2");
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
