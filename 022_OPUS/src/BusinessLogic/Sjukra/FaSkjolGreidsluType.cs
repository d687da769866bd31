using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Sjukra
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name = "FaSkjolGreidsluType", Namespace = "http://schemas.datacontract.org/2004/07/tlk.Klasar")]
    [System.SerializableAttribute()]
    public partial class FaSkjolGreidsluType : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
    {

        [System.NonSerialized]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int radnumersiField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Collections.Generic.List<OPUS.BusinessLogic.Sjukra.SkjolGreidsluSvarType> skjolField;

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
        public int radnumersi
        {
            get
            {
                return this.radnumersiField;
            }
            set
            {
                if ((this.radnumersiField.Equals(value) != true))
                {
                    this.radnumersiField = value;
                    this.RaisePropertyChanged("radnumersi");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Collections.Generic.List<OPUS.BusinessLogic.Sjukra.SkjolGreidsluSvarType> skjol
        {
            get
            {
                return this.skjolField;
            }
            set
            {
                if ((object.ReferenceEquals(this.skjolField, value) != true))
                {
                    this.skjolField = value;
                    this.RaisePropertyChanged("skjol");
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
