namespace OPUS.BusinessLogic.Sjukra {
    using System.Runtime.Serialization;
    
    
    /// <remarks/>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="Greidsluthatttaka", Namespace="http://schemas.datacontract.org/2004/07/tlk.Klasar")]
    public class Greidsluthatttaka : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int alagField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int endurgrhlutfallsiField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int greidsluthatttakasiField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int greidsluthatttokuverdField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int radnumersiField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int sjukratryggdurField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string skyringutreikningaField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string stadaField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string stadalysingField;
        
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
        public int alag {
            get {
                return this.alagField;
            }
            set {
                if ((this.alagField.Equals(value) != true)) {
                    this.alagField = value;
                    this.RaisePropertyChanged("alag");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int endurgrhlutfallsi {
            get {
                return this.endurgrhlutfallsiField;
            }
            set {
                if ((this.endurgrhlutfallsiField.Equals(value) != true)) {
                    this.endurgrhlutfallsiField = value;
                    this.RaisePropertyChanged("endurgrhlutfallsi");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int greidsluthatttakasi {
            get {
                return this.greidsluthatttakasiField;
            }
            set {
                if ((this.greidsluthatttakasiField.Equals(value) != true)) {
                    this.greidsluthatttakasiField = value;
                    this.RaisePropertyChanged("greidsluthatttakasi");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int greidsluthatttokuverd {
            get {
                return this.greidsluthatttokuverdField;
            }
            set {
                if ((this.greidsluthatttokuverdField.Equals(value) != true)) {
                    this.greidsluthatttokuverdField = value;
                    this.RaisePropertyChanged("greidsluthatttokuverd");
                }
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
        public int sjukratryggdur {
            get {
                return this.sjukratryggdurField;
            }
            set {
                if ((this.sjukratryggdurField.Equals(value) != true)) {
                    this.sjukratryggdurField = value;
                    this.RaisePropertyChanged("sjukratryggdur");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string skyringutreikninga {
            get {
                return this.skyringutreikningaField;
            }
            set {
                if ((object.ReferenceEquals(this.skyringutreikningaField, value) != true)) {
                    this.skyringutreikningaField = value;
                    this.RaisePropertyChanged("skyringutreikninga");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string stada {
            get {
                return this.stadaField;
            }
            set {
                if ((object.ReferenceEquals(this.stadaField, value) != true)) {
                    this.stadaField = value;
                    this.RaisePropertyChanged("stada");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string stadalysing {
            get {
                return this.stadalysingField;
            }
            set {
                if ((object.ReferenceEquals(this.stadalysingField, value) != true)) {
                    this.stadalysingField = value;
                    this.RaisePropertyChanged("stadalysing");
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
