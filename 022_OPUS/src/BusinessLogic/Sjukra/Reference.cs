namespace OPUS.BusinessLogic.Sjukra {
    
    
    /// <remarks/>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="Verdskra", Namespace="http://schemas.datacontract.org/2004/07/tlk.Klasar")]
    [System.SerializableAttribute()]
    public partial class Verdskra : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.DateTime gildirfraField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.DateTime gildirtilField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string gjaldalidurField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string stadaField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int tegundField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int verdField;
        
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
        public System.DateTime gildirfra {
            get {
                return this.gildirfraField;
            }
            set {
                if ((this.gildirfraField.Equals(value) != true)) {
                    this.gildirfraField = value;
                    this.RaisePropertyChanged("gildirfra");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.DateTime gildirtil {
            get {
                return this.gildirtilField;
            }
            set {
                if ((this.gildirtilField.Equals(value) != true)) {
                    this.gildirtilField = value;
                    this.RaisePropertyChanged("gildirtil");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string gjaldalidur {
            get {
                return this.gjaldalidurField;
            }
            set {
                if ((object.ReferenceEquals(this.gjaldalidurField, value) != true)) {
                    this.gjaldalidurField = value;
                    this.RaisePropertyChanged("gjaldalidur");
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
        public int tegund {
            get {
                return this.tegundField;
            }
            set {
                if ((this.tegundField.Equals(value) != true)) {
                    this.tegundField = value;
                    this.RaisePropertyChanged("tegund");
                }
            }
        }
        
        /// <remarks/>
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int verd {
            get {
                return this.verdField;
            }
            set {
                if ((this.verdField.Equals(value) != true)) {
                    this.verdField = value;
                    this.RaisePropertyChanged("verd");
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
    
    /// <remarks/>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public partial class TlkClient : System.ServiceModel.ClientBase<ITlk>, ITlk {
        
        public TlkClient() {
        }
        
        public TlkClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public TlkClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public TlkClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public TlkClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public profunResponse profun(profunRequest request) {
            return base.Channel.profun(request);
        }
        
        public greidsluthatttakaResponse greidsluthatttaka(greidsluthatttakaRequest request) {
            return base.Channel.greidsluthatttaka(request);
        }
        
        public vistaskjalResponse vistaskjal(vistaskjalRequest request) {
            return base.Channel.vistaskjal(request);
        }
        
        public fagreidsluyfirlitResponse fagreidsluyfirlit(fagreidsluyfirlitRequest request) {
            return base.Channel.fagreidsluyfirlit(request);
        }
        
        public fagreidsluskjalResponse fagreidsluskjal(fagreidsluskjalRequest request) {
            return base.Channel.fagreidsluskjal(request);
        }
        
        public faskjolgreidsluResponse faskjolgreidslu(faskjolgreidsluRequest request) {
            return base.Channel.faskjolgreidslu(request);
        }
        
        public skraheimilistannlaekniResponse skraheimilistannlaekni(skraheimilistannlaekniRequest request) {
            return base.Channel.skraheimilistannlaekni(request);
        }
        
        public saekjastoduumsoknarlinaResponse saekjastoduumsoknarlina(saekjastoduumsoknarlinaRequest request) {
            return base.Channel.saekjastoduumsoknarlina(request);
        }
        
        public saekjaverdskraResponse saekjaverdskra(saekjaverdskraRequest request) {
            return base.Channel.saekjaverdskra(request);
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="greidsluthatttaka", WrapperNamespace="https://ws.sjukra.is/tlk", IsWrapped=true)]
    public partial class greidsluthatttakaRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=0)]
        public string sendandi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=1)]
        public string kennitala;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=2)]
        public string kennitalalaeknis;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=3)]
        public System.DateTime dagsetning;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=4)]
        public string adgerdarnumer;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=5)]
        public string gjaldlidur;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=6)]
        public int verdlaeknis;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=7)]
        public string svaedi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=8)]
        public string flotur;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=9)]
        public int fjoldi;
        
        public greidsluthatttakaRequest() {
        }
        
        public greidsluthatttakaRequest(string sendandi, string kennitala, string kennitalalaeknis, System.DateTime dagsetning, string adgerdarnumer, string gjaldlidur, int verdlaeknis, string svaedi, string flotur, int fjoldi) {
            this.sendandi = sendandi;
            this.kennitala = kennitala;
            this.kennitalalaeknis = kennitalalaeknis;
            this.dagsetning = dagsetning;
            this.adgerdarnumer = adgerdarnumer;
            this.gjaldlidur = gjaldlidur;
            this.verdlaeknis = verdlaeknis;
            this.svaedi = svaedi;
            this.flotur = flotur;
            this.fjoldi = fjoldi;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="vistaskjal", WrapperNamespace="https://ws.sjukra.is/tlk", IsWrapped=true)]
    public partial class vistaskjalRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=0)]
        public string sendandi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=1)]
        public int tegundskjals;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=2)]
        public string tegundvistunar;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=3)]
        public string skjal;
        
        public vistaskjalRequest() {
        }
        
        public vistaskjalRequest(string sendandi, int tegundskjals, string tegundvistunar, string skjal) {
            this.sendandi = sendandi;
            this.tegundskjals = tegundskjals;
            this.tegundvistunar = tegundvistunar;
            this.skjal = skjal;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="fagreidsluyfirlit", WrapperNamespace="https://ws.sjukra.is/tlk", IsWrapped=true)]
    public partial class fagreidsluyfirlitRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=0)]
        public string sendandi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=1)]
        public string kerfi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=2)]
        public System.DateTime dagsfra;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=3)]
        public System.DateTime dagstil;
        
        public fagreidsluyfirlitRequest() {
        }
        
        public fagreidsluyfirlitRequest(string sendandi, string kerfi, System.DateTime dagsfra, System.DateTime dagstil) {
            this.sendandi = sendandi;
            this.kerfi = kerfi;
            this.dagsfra = dagsfra;
            this.dagstil = dagstil;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="fagreidsluskjal", WrapperNamespace="https://ws.sjukra.is/tlk", IsWrapped=true)]
    public partial class fagreidsluskjalRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=0)]
        public string sendandi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=1)]
        public int radnumergreidslu;
        
        public fagreidsluskjalRequest() {
        }
        
        public fagreidsluskjalRequest(string sendandi, int radnumergreidslu) {
            this.sendandi = sendandi;
            this.radnumergreidslu = radnumergreidslu;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="faskjolgreidslu", WrapperNamespace="https://ws.sjukra.is/tlk", IsWrapped=true)]
    public partial class faskjolgreidsluRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=0)]
        public string sendandi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=1)]
        public int radnumergreidslu;
        
        public faskjolgreidsluRequest() {
        }
        
        public faskjolgreidsluRequest(string sendandi, int radnumergreidslu) {
            this.sendandi = sendandi;
            this.radnumergreidslu = radnumergreidslu;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="skraheimilistannlaekni", WrapperNamespace="https://ws.sjukra.is/tlk", IsWrapped=true)]
    public partial class skraheimilistannlaekniRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=0)]
        public string sendandi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=1)]
        public string kennitala;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=2)]
        public string kennitalalaeknis;
        
        public skraheimilistannlaekniRequest() {
        }
        
        public skraheimilistannlaekniRequest(string sendandi, string kennitala, string kennitalalaeknis) {
            this.sendandi = sendandi;
            this.kennitala = kennitala;
            this.kennitalalaeknis = kennitalalaeknis;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="saekjastoduumsoknarlina", WrapperNamespace="https://ws.sjukra.is/tlk", IsWrapped=true)]
    public partial class saekjastoduumsoknarlinaRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=0)]
        public string sendandi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=1)]
        public int skjalanumer;
        
        public saekjastoduumsoknarlinaRequest() {
        }
        
        public saekjastoduumsoknarlinaRequest(string sendandi, int skjalanumer) {
            this.sendandi = sendandi;
            this.skjalanumer = skjalanumer;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ServiceModel.MessageContractAttribute(WrapperName="saekjaverdskra", WrapperNamespace="https://ws.sjukra.is/tlk", IsWrapped=true)]
    public partial class saekjaverdskraRequest {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=0)]
        public string sendandi;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="https://ws.sjukra.is/tlk", Order=1)]
        public System.DateTime dagsetning;
        
        public saekjaverdskraRequest() {
        }
        
        public saekjaverdskraRequest(string sendandi, System.DateTime dagsetning) {
            this.sendandi = sendandi;
            this.dagsetning = dagsetning;
        }
    }
}
