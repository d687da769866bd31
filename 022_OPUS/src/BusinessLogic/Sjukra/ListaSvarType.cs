using System;

namespace OPUS.BusinessLogic.Sjukra
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name = "ListaSvarType", Namespace = "http://schemas.datacontract.org/2004/07/tlk.Klasar")]
    [System.SerializableAttribute()]
    public partial class ListaSvarType : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
    {

        [System.NonSerialized]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int linunumerField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string tegundvilluField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int villaField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string villulysingField;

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
        public string tegundvillu
        {
            get
            {
                return this.tegundvilluField;
            }
            set
            {
                if ((object.ReferenceEquals(this.tegundvilluField, value) != true))
                {
                    this.tegundvilluField = value;
                    this.RaisePropertyChanged("tegundvillu");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public int villa
        {
            get
            {
                return this.villaField;
            }
            set
            {
                if ((this.villaField.Equals(value) != true))
                {
                    this.villaField = value;
                    this.RaisePropertyChanged("villa");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string villulysing
        {
            get
            {
                return this.villulysingField;
            }
            set
            {
                if ((object.ReferenceEquals(this.villulysingField, value) != true))
                {
                    this.villulysingField = value;
                    this.RaisePropertyChanged("villulysing");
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
