using System;

namespace OPUS.BusinessLogic.Sjukra
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name = "Umsoknarlina", Namespace = "http://schemas.datacontract.org/2004/07/tlk.Klasar")]
    [System.SerializableAttribute()]
    public partial class Umsoknarlina : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
    {

        [System.NonSerialized]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.DateTime dagsfraField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.DateTime dagstilField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string gjaldalidurField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string rokstudningurField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int stadaField;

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
        public System.DateTime dagsfra
        {
            get
            {
                return this.dagsfraField;
            }
            set
            {
                if ((this.dagsfraField.Equals(value) != true))
                {
                    this.dagsfraField = value;
                    this.RaisePropertyChanged("dagsfra");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.DateTime dagstil
        {
            get
            {
                return this.dagstilField;
            }
            set
            {
                if ((this.dagstilField.Equals(value) != true))
                {
                    this.dagstilField = value;
                    this.RaisePropertyChanged("dagstil");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string gjaldalidur
        {
            get
            {
                return this.gjaldalidurField;
            }
            set
            {
                if ((object.ReferenceEquals(this.gjaldalidurField, value) != true))
                {
                    this.gjaldalidurField = value;
                    this.RaisePropertyChanged("gjaldalidur");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string rokstudningur
        {
            get
            {
                return this.rokstudningurField;
            }
            set
            {
                if ((object.ReferenceEquals(this.rokstudningurField, value) != true))
                {
                    this.rokstudningurField = value;
                    this.RaisePropertyChanged("rokstudningur");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public int stada
        {
            get
            {
                return this.stadaField;
            }
            set
            {
                if ((this.stadaField.Equals(value) != true))
                {
                    this.stadaField = value;
                    this.RaisePropertyChanged("stada");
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
