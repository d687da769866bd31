using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Sjukra
{
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name = "SaekjaStoduUmsoknarlinaType", Namespace = "http://schemas.datacontract.org/2004/07/tlk.Klasar")]
    [System.SerializableAttribute()]
    public partial class SaekjaStoduUmsoknarlinaType : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
    {

        [System.NonSerialized]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int radnumersiField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int tokstField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Collections.Generic.List<OPUS.BusinessLogic.Sjukra.Umsoknarlina> umsoknarlinaField;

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
        public int tokst
        {
            get
            {
                return this.tokstField;
            }
            set
            {
                if ((this.tokstField.Equals(value) != true))
                {
                    this.tokstField = value;
                    this.RaisePropertyChanged("tokst");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Collections.Generic.List<OPUS.BusinessLogic.Sjukra.Umsoknarlina> umsoknarlina
        {
            get
            {
                return this.umsoknarlinaField;
            }
            set
            {
                if ((object.ReferenceEquals(this.umsoknarlinaField, value) != true))
                {
                    this.umsoknarlinaField = value;
                    this.RaisePropertyChanged("umsoknarlina");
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
