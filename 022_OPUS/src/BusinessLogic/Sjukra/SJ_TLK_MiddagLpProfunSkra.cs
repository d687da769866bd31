namespace OPUS.BusinessLogic.Sjukra
{


    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tlk.service.mule.tr.is/")]
    public class svarType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int radnumer_siField;

        private bool radnumer_siFieldSpecified;

        private System.ComponentModel.PropertyChangedEventHandler propertyChanged;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public int radnumer_si {
            get {
                return this.radnumer_siField;
            }
            set {
                this.radnumer_siField = value;
                this.RaisePropertyChanged("radnumer_si");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool radnumer_siSpecified {
            get {
                return this.radnumer_siFieldSpecified;
            }
            set {
                this.radnumer_siFieldSpecified = value;
                this.RaisePropertyChanged("radnumer_siSpecified");
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged {
            add {
                System.ComponentModel.PropertyChangedEventHandler propertyChanged;
                System.ComponentModel.PropertyChangedEventHandler propertyChanged2 = this.propertyChanged;
                do {
                    propertyChanged = propertyChanged2;
                    System.ComponentModel.PropertyChangedEventHandler propertyChanged3 = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Combine(propertyChanged, value);
                    propertyChanged2 = System.Threading.Interlocked.CompareExchange(ref this.propertyChanged, propertyChanged3, propertyChanged);
                }  while ((object)propertyChanged2 != (object)propertyChanged);
            }
            remove {
                System.ComponentModel.PropertyChangedEventHandler propertyChanged;
                System.ComponentModel.PropertyChangedEventHandler propertyChanged2 = this.propertyChanged;
                do {
                    propertyChanged = propertyChanged2;
                    System.ComponentModel.PropertyChangedEventHandler propertyChanged3 = (System.ComponentModel.PropertyChangedEventHandler)System.Delegate.Remove(propertyChanged, value);
                    propertyChanged2 = System.Threading.Interlocked.CompareExchange(ref this.propertyChanged, propertyChanged3, propertyChanged);
                }  while ((object)propertyChanged2 != (object)propertyChanged);
            }
        }
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.propertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="profun", WrapperNamespace="http://tlk.service.mule.tr.is/", IsWrapped=true)]
    public class profun {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=0)]
        public string sendandi;
        
        public profun() {
        }
        
        public profun(string sendandi) {
            this.sendandi = sendandi;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="stadfestaskjal", WrapperNamespace="http://tlk.service.mule.tr.is/", IsWrapped=true)]
    public class stadfestaskjal {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=0)]
        public string sendandi;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=1)]
        public int tegundskjals;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=2)]
        public string skjal;
        
        public stadfestaskjal() {
        }
        
        public stadfestaskjal(string sendandi, int tegundskjals, string skjal) {
            this.sendandi = sendandi;
            this.tegundskjals = tegundskjals;
            this.skjal = skjal;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="stadfestaskjalResponse", WrapperNamespace="http://tlk.service.mule.tr.is/", IsWrapped=true)]
    public class stadfestaskjalResponse {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=0)]
        public svarType SvarType;
        
        public stadfestaskjalResponse() {
        }
        
        public stadfestaskjalResponse(svarType SvarType) {
            this.SvarType = SvarType;
        }
    }
}
