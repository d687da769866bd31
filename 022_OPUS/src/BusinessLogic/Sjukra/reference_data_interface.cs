namespace OPUS.BusinessLogic.Sjukra {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tlk.service.mule.tr.is/")]
    public class SQLException : object, System.ComponentModel.INotifyPropertyChanged {
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tlk.service.mule.tr.is/")]
    public class faGreidsluSkjalType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int radnumer_siField;
        
        private bool radnumer_siFieldSpecified;
        
        private string skraarnafnField;
        
        private byte[] greidsluskjalField;
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string skraarnafn {
            get {
                return this.skraarnafnField;
            }
            set {
                this.skraarnafnField = value;
                this.RaisePropertyChanged("skraarnafn");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType="base64Binary", Order=2)]
        public byte[] greidsluskjal {
            get {
                return this.greidsluskjalField;
            }
            set {
                this.greidsluskjalField = value;
                this.RaisePropertyChanged("greidsluskjal");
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tlk.service.mule.tr.is/")]
    public class ServiceException : object, System.ComponentModel.INotifyPropertyChanged {
        
        private System.Nullable<int> errorNumberField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=true, Order=0)]
        public System.Nullable<int> errorNumber {
            get {
                return this.errorNumberField;
            }
            set {
                this.errorNumberField = value;
                this.RaisePropertyChanged("errorNumber");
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="fagreidsluskjal", WrapperNamespace="http://tlk.service.mule.tr.is/", IsWrapped=true)]
    public class fagreidsluskjal {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=0)]
        public string sendandi;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=1)]
        public int radnumer_greidslu;
        
        public fagreidsluskjal() {
        }
        
        public fagreidsluskjal(string sendandi, int radnumer_greidslu) {
            this.sendandi = sendandi;
            this.radnumer_greidslu = radnumer_greidslu;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tlk.service.mule.tr.is/")]
    public class vistaSkjalType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int tokstField;
        
        private bool tokstFieldSpecified;
        
        private string villulysingField;
        
        private int radnumer_siField;
        
        private bool radnumer_siFieldSpecified;
        
        private int skjalanumer_siField;
        
        private bool skjalanumer_siFieldSpecified;
        
        private listaSvarType[] villulistiField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public int tokst {
            get {
                return this.tokstField;
            }
            set {
                this.tokstField = value;
                this.RaisePropertyChanged("tokst");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool tokstSpecified {
            get {
                return this.tokstFieldSpecified;
            }
            set {
                this.tokstFieldSpecified = value;
                this.RaisePropertyChanged("tokstSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string villulysing {
            get {
                return this.villulysingField;
            }
            set {
                this.villulysingField = value;
                this.RaisePropertyChanged("villulysing");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public int radnumer_si {
            get {
                return this.radnumer_siField;
            }
            set {
                this.radnumer_siField = value;
                this.RaisePropertyChanged("radnumer_si");
            }
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public int skjalanumer_si {
            get {
                return this.skjalanumer_siField;
            }
            set {
                this.skjalanumer_siField = value;
                this.RaisePropertyChanged("skjalanumer_si");
            }
        }
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("villulisti", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable=true, Order=4)]
        public listaSvarType[] villulisti {
            get {
                return this.villulistiField;
            }
            set {
                this.villulistiField = value;
                this.RaisePropertyChanged("villulisti");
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tlk.service.mule.tr.is/")]
    public class listaSvarType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int linuNumerField;
        
        private bool linuNumerFieldSpecified;
        
        private int villaField;
        
        private bool villaFieldSpecified;
        
        private string tegundVilluField;
        
        private string villulysingField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public int linuNumer {
            get {
                return this.linuNumerField;
            }
            set {
                this.linuNumerField = value;
                this.RaisePropertyChanged("linuNumer");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool linuNumerSpecified {
            get {
                return this.linuNumerFieldSpecified;
            }
            set {
                this.linuNumerFieldSpecified = value;
                this.RaisePropertyChanged("linuNumerSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public int villa {
            get {
                return this.villaField;
            }
            set {
                this.villaField = value;
                this.RaisePropertyChanged("villa");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool villaSpecified {
            get {
                return this.villaFieldSpecified;
            }
            set {
                this.villaFieldSpecified = value;
                this.RaisePropertyChanged("villaSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string tegundVillu {
            get {
                return this.tegundVilluField;
            }
            set {
                this.tegundVilluField = value;
                this.RaisePropertyChanged("tegundVillu");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string villulysing {
            get {
                return this.villulysingField;
            }
            set {
                this.villulysingField = value;
                this.RaisePropertyChanged("villulysing");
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="vistaskjal", WrapperNamespace="http://tlk.service.mule.tr.is/", IsWrapped=true)]
    public class vistaskjal {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=0)]
        public string sendandi;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=1)]
        public int tegundskjals;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=2)]
        public string tegundvistunar;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=3)]
        public string skjal;
        
        public vistaskjal() {
        }
        
        public vistaskjal(string sendandi, int tegundskjals, string tegundvistunar, string skjal) {
            this.sendandi = sendandi;
            this.tegundskjals = tegundskjals;
            this.tegundvistunar = tegundvistunar;
            this.skjal = skjal;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tlk.service.mule.tr.is/")]
    public class greidsluThatttakaType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int radnumer_siField;
        
        private bool radnumer_siFieldSpecified;
        
        private int sjukratryggdurField;
        
        private bool sjukratryggdurFieldSpecified;
        
        private string stadaField;
        
        private string stadalysingField;
        
        private int endurgrhlutfall_siField;
        
        private bool endurgrhlutfall_siFieldSpecified;
        
        private int greidsluthatttokuverdField;
        
        private bool greidsluthatttokuverdFieldSpecified;
        
        private int greidsluthatttakaField;
        
        private bool greidsluthatttakaFieldSpecified;
        
        private int alagField;
        
        private bool alagFieldSpecified;
        
        private string skyring_utreikningaField;
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public int sjukratryggdur {
            get {
                return this.sjukratryggdurField;
            }
            set {
                this.sjukratryggdurField = value;
                this.RaisePropertyChanged("sjukratryggdur");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool sjukratryggdurSpecified {
            get {
                return this.sjukratryggdurFieldSpecified;
            }
            set {
                this.sjukratryggdurFieldSpecified = value;
                this.RaisePropertyChanged("sjukratryggdurSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string stada {
            get {
                return this.stadaField;
            }
            set {
                this.stadaField = value;
                this.RaisePropertyChanged("stada");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string stadalysing {
            get {
                return this.stadalysingField;
            }
            set {
                this.stadalysingField = value;
                this.RaisePropertyChanged("stadalysing");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public int endurgrhlutfall_si {
            get {
                return this.endurgrhlutfall_siField;
            }
            set {
                this.endurgrhlutfall_siField = value;
                this.RaisePropertyChanged("endurgrhlutfall_si");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool endurgrhlutfall_siSpecified {
            get {
                return this.endurgrhlutfall_siFieldSpecified;
            }
            set {
                this.endurgrhlutfall_siFieldSpecified = value;
                this.RaisePropertyChanged("endurgrhlutfall_siSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public int greidsluthatttokuverd {
            get {
                return this.greidsluthatttokuverdField;
            }
            set {
                this.greidsluthatttokuverdField = value;
                this.RaisePropertyChanged("greidsluthatttokuverd");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool greidsluthatttokuverdSpecified {
            get {
                return this.greidsluthatttokuverdFieldSpecified;
            }
            set {
                this.greidsluthatttokuverdFieldSpecified = value;
                this.RaisePropertyChanged("greidsluthatttokuverdSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public int greidsluthatttaka {
            get {
                return this.greidsluthatttakaField;
            }
            set {
                this.greidsluthatttakaField = value;
                this.RaisePropertyChanged("greidsluthatttaka");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool greidsluthatttakaSpecified {
            get {
                return this.greidsluthatttakaFieldSpecified;
            }
            set {
                this.greidsluthatttakaFieldSpecified = value;
                this.RaisePropertyChanged("greidsluthatttakaSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public int alag {
            get {
                return this.alagField;
            }
            set {
                this.alagField = value;
                this.RaisePropertyChanged("alag");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool alagSpecified {
            get {
                return this.alagFieldSpecified;
            }
            set {
                this.alagFieldSpecified = value;
                this.RaisePropertyChanged("alagSpecified");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string skyring_utreikninga {
            get {
                return this.skyring_utreikningaField;
            }
            set {
                this.skyring_utreikningaField = value;
                this.RaisePropertyChanged("skyring_utreikninga");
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="greidsluthatttaka", WrapperNamespace="http://tlk.service.mule.tr.is/", IsWrapped=true)]
    public class greidsluthatttaka {
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=0)]
        public string sendandi;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=1)]
        public string kennitala;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=2)]
        public string kennitala_laeknis;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=3)]
        public System.DateTime dagsetning;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=4)]
        public string adgerdarnumer;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=5)]
        public string gjaldlidur;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=6)]
        public int verdlaeknis;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=7)]
        public string svaedi;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=8)]
        public string flotur;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tlk.service.mule.tr.is/", Order=9)]
        public int fjoldi;
        
        public greidsluthatttaka() {
        }
        
        public greidsluthatttaka(string sendandi, string kennitala, string kennitala_laeknis, System.DateTime dagsetning, string adgerdarnumer, string gjaldlidur, int verdlaeknis, string svaedi, string flotur, int fjoldi) {
            this.sendandi = sendandi;
            this.kennitala = kennitala;
            this.kennitala_laeknis = kennitala_laeknis;
            this.dagsetning = dagsetning;
            this.adgerdarnumer = adgerdarnumer;
            this.gjaldlidur = gjaldlidur;
            this.verdlaeknis = verdlaeknis;
            this.svaedi = svaedi;
            this.flotur = flotur;
            this.fjoldi = fjoldi;
        }
    }
}
