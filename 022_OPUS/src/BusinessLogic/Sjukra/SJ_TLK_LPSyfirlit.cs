namespace OPUS.BusinessLogic.Sjukra
{
    using System;
    using System.CodeDom.Compiler;
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System.ComponentModel;
    using System.ServiceModel;
    using System.Xml.Schema;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tlk.service.mule.tr.is/")]
    public class faGreidsluYfirlitType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int radnumer_siField;

        private bool radnumer_siFieldSpecified;
        
        private greidsluYfirlitSvarType[] greidslurField;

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
        
        [System.Xml.Serialization.XmlElementAttribute("greidslur", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=true, Order=1)]
        public greidsluYfirlitSvarType[] greidslur {
            get {
                return this.greidslurField;
            }
            set {
                this.greidslurField = value;
                this.RaisePropertyChanged("greidslur");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tlk.service.mule.tr.is/")]
    public class greidsluYfirlitSvarType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int linunumerField;

        private bool linunumerFieldSpecified;
        
        private int radnumerField;

        private bool radnumerFieldSpecified;
        
        private System.DateTime dagsetningField;

        private bool dagsetningFieldSpecified;
        
        private string kennitalaField;
        
        private int vskmField;

        private bool vskmFieldSpecified;
        
        private string heitiField;
        
        private int vskm_utgefandaField;

        private bool vskm_utgefandaFieldSpecified;
        
        private string skyringField;
        
        private int greidslaField;

        private bool greidslaFieldSpecified;
        
        private int eftirstodvarField;

        private bool eftirstodvarFieldSpecified;
        
        private string manudurField;
        
        private string bankareikningurField;
        
        private string kennitala_bankaField;
        
        private System.DateTime greidsludagurField;

        private bool greidsludagurFieldSpecified;
        
        private string kerfiField;
        
        private string heiti_kerfisField;
        
        private string sedilnumerbankaField;

        private System.ComponentModel.PropertyChangedEventHandler propertyChanged;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public int linunumer {
            get {
                return this.linunumerField;
            }
            set {
                this.linunumerField = value;
                this.RaisePropertyChanged("linunumer");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool linunumerSpecified {
            get {
                return this.linunumerFieldSpecified;
            }
            set {
                this.linunumerFieldSpecified = value;
                this.RaisePropertyChanged("linunumerSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public int radnumer {
            get {
                return this.radnumerField;
            }
            set {
                this.radnumerField = value;
                this.RaisePropertyChanged("radnumer");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool radnumerSpecified {
            get {
                return this.radnumerFieldSpecified;
            }
            set {
                this.radnumerFieldSpecified = value;
                this.RaisePropertyChanged("radnumerSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public System.DateTime dagsetning {
            get {
                return this.dagsetningField;
            }
            set {
                this.dagsetningField = value;
                this.RaisePropertyChanged("dagsetning");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool dagsetningSpecified {
            get {
                return this.dagsetningFieldSpecified;
            }
            set {
                this.dagsetningFieldSpecified = value;
                this.RaisePropertyChanged("dagsetningSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string kennitala {
            get {
                return this.kennitalaField;
            }
            set {
                this.kennitalaField = value;
                this.RaisePropertyChanged("kennitala");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public int vskm {
            get {
                return this.vskmField;
            }
            set {
                this.vskmField = value;
                this.RaisePropertyChanged("vskm");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool vskmSpecified {
            get {
                return this.vskmFieldSpecified;
            }
            set {
                this.vskmFieldSpecified = value;
                this.RaisePropertyChanged("vskmSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string heiti {
            get {
                return this.heitiField;
            }
            set {
                this.heitiField = value;
                this.RaisePropertyChanged("heiti");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public int vskm_utgefanda {
            get {
                return this.vskm_utgefandaField;
            }
            set {
                this.vskm_utgefandaField = value;
                this.RaisePropertyChanged("vskm_utgefanda");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool vskm_utgefandaSpecified {
            get {
                return this.vskm_utgefandaFieldSpecified;
            }
            set {
                this.vskm_utgefandaFieldSpecified = value;
                this.RaisePropertyChanged("vskm_utgefandaSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string skyring {
            get {
                return this.skyringField;
            }
            set {
                this.skyringField = value;
                this.RaisePropertyChanged("skyring");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public int greidsla {
            get {
                return this.greidslaField;
            }
            set {
                this.greidslaField = value;
                this.RaisePropertyChanged("greidsla");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool greidslaSpecified {
            get {
                return this.greidslaFieldSpecified;
            }
            set {
                this.greidslaFieldSpecified = value;
                this.RaisePropertyChanged("greidslaSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public int eftirstodvar {
            get {
                return this.eftirstodvarField;
            }
            set {
                this.eftirstodvarField = value;
                this.RaisePropertyChanged("eftirstodvar");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool eftirstodvarSpecified {
            get {
                return this.eftirstodvarFieldSpecified;
            }
            set {
                this.eftirstodvarFieldSpecified = value;
                this.RaisePropertyChanged("eftirstodvarSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public string manudur {
            get {
                return this.manudurField;
            }
            set {
                this.manudurField = value;
                this.RaisePropertyChanged("manudur");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public string bankareikningur {
            get {
                return this.bankareikningurField;
            }
            set {
                this.bankareikningurField = value;
                this.RaisePropertyChanged("bankareikningur");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public string kennitala_banka {
            get {
                return this.kennitala_bankaField;
            }
            set {
                this.kennitala_bankaField = value;
                this.RaisePropertyChanged("kennitala_banka");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public System.DateTime greidsludagur {
            get {
                return this.greidsludagurField;
            }
            set {
                this.greidsludagurField = value;
                this.RaisePropertyChanged("greidsludagur");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool greidsludagurSpecified {
            get {
                return this.greidsludagurFieldSpecified;
            }
            set {
                this.greidsludagurFieldSpecified = value;
                this.RaisePropertyChanged("greidsludagurSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public string kerfi {
            get {
                return this.kerfiField;
            }
            set {
                this.kerfiField = value;
                this.RaisePropertyChanged("kerfi");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public string heiti_kerfis {
            get {
                return this.heiti_kerfisField;
            }
            set {
                this.heiti_kerfisField = value;
                this.RaisePropertyChanged("heiti_kerfis");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public string sedilnumerbanka {
            get {
                return this.sedilnumerbankaField;
            }
            set {
                this.sedilnumerbankaField = value;
                this.RaisePropertyChanged("sedilnumerbanka");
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
    [System.ServiceModel.MessageContractAttribute(WrapperName="fagreidsluyfirlit", WrapperNamespace="http://tlk.service.mule.tr.is/", IsWrapped=true)]
    public class fagreidsluyfirlit {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=0)]
        public string sendandi;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=1)]
        public string kerfi;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=2)]
        public System.DateTime dagsfra;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=3)]
        public System.DateTime dagstil;
        
        public fagreidsluyfirlit() {
        }
        
        public fagreidsluyfirlit(string sendandi, string kerfi, System.DateTime dagsfra, System.DateTime dagstil) {
            this.sendandi = sendandi;
            this.kerfi = kerfi;
            this.dagsfra = dagsfra;
            this.dagstil = dagstil;
        }
    }
}
