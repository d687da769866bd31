namespace OPUS.BusinessLogic.Sjukra {
    using System.Runtime.Serialization;
    
    
    /// <remarks/>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="VistaSkjalType", Namespace="http://schemas.datacontract.org/2004/07/tlk.Klasar")]
    public class VistaSkjalType : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int radnumersiField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int skjalanumersiField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int tokstField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Collections.Generic.List<ListaSvarType> villulistiField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string villulysingField;
        
        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int radnumersi {
            get {
                return this.radnumersiField;
            }
            set {
                if ((this.radnumersiField.Equals(value) != true)) {
                    this.radnumersiField = value;
                    this.RaisePropertyChanged("radnumersi");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int skjalanumersi {
            get {
                return this.skjalanumersiField;
            }
            set {
                if ((this.skjalanumersiField.Equals(value) != true)) {
                    this.skjalanumersiField = value;
                    this.RaisePropertyChanged("skjalanumersi");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int tokst {
            get {
                return this.tokstField;
            }
            set {
                if ((this.tokstField.Equals(value) != true)) {
                    this.tokstField = value;
                    this.RaisePropertyChanged("tokst");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Collections.Generic.List<ListaSvarType> villulisti {
            get {
                return this.villulistiField;
            }
            set {
                if ((object.ReferenceEquals(this.villulistiField, value) != true)) {
                    this.villulistiField = value;
                    this.RaisePropertyChanged("villulisti");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string villulysing {
            get {
                return this.villulysingField;
            }
            set {
                if ((object.ReferenceEquals(this.villulysingField, value) != true)) {
                    this.villulysingField = value;
                    this.RaisePropertyChanged("villulysing");
                }
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
