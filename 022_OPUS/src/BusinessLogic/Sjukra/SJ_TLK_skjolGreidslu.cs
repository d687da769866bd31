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
    public class faSkjolGreidsluType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int radnumer_siField;

        private bool radnumer_siFieldSpecified;
        
        private skjolGreidsluSvarType[] skjolField;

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
        
        [System.Xml.Serialization.XmlElementAttribute("skjol", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=true, Order=1)]
        public skjolGreidsluSvarType[] skjol {
            get {
                return this.skjolField;
            }
            set {
                this.skjolField = value;
                this.RaisePropertyChanged("skjol");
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
    public class skjolGreidsluSvarType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int linunumerField;

        private bool linunumerFieldSpecified;
        
        private int skjalanumer_siField;

        private bool skjalanumer_siFieldSpecified;
        
        private string tilvisunField;
        
        private string tilvisun2Field;
        
        private int fjarhaedField;

        private bool fjarhaedFieldSpecified;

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
        public int skjalanumer_si {
            get {
                return this.skjalanumer_siField;
            }
            set {
                this.skjalanumer_siField = value;
                this.RaisePropertyChanged("skjalanumer_si");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool skjalanumer_siSpecified {
            get {
                return this.skjalanumer_siFieldSpecified;
            }
            set {
                this.skjalanumer_siFieldSpecified = value;
                this.RaisePropertyChanged("skjalanumer_siSpecified");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string tilvisun {
            get {
                return this.tilvisunField;
            }
            set {
                this.tilvisunField = value;
                this.RaisePropertyChanged("tilvisun");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string tilvisun2 {
            get {
                return this.tilvisun2Field;
            }
            set {
                this.tilvisun2Field = value;
                this.RaisePropertyChanged("tilvisun2");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public int fjarhaed {
            get {
                return this.fjarhaedField;
            }
            set {
                this.fjarhaedField = value;
                this.RaisePropertyChanged("fjarhaed");
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool fjarhaedSpecified {
            get {
                return this.fjarhaedFieldSpecified;
            }
            set {
                this.fjarhaedFieldSpecified = value;
                this.RaisePropertyChanged("fjarhaedSpecified");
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
    [System.ServiceModel.MessageContractAttribute(WrapperName="faskjolgreidslu", WrapperNamespace="http://tlk.service.mule.tr.is/", IsWrapped=true)]
    public class faskjolgreidslu {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=0)]
        public string sendandi;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=1)]
        public int radnumer_greidslu;
        
        public faskjolgreidslu() {
        }
        
        public faskjolgreidslu(string sendandi, int radnumer_greidslu) {
            this.sendandi = sendandi;
            this.radnumer_greidslu = radnumer_greidslu;
        }
    }
}
