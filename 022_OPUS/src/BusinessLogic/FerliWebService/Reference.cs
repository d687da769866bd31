namespace OPUS.BusinessLogic.FerliWebService {
    using System;
    using System.Xml.Serialization;
    using System.ComponentModel;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.ferli.is")]
    public class XML_Nafn_Grunn : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string tegRecField;
        
        private string kennitalaField;
        
        private string nafnField;
        
        private string heimiliField;
        
        private string heimiliThgField;
        
        private string postnrField;
        
        private string postfangField;
        
        private string faedDagurField;
        
        private string bannkodiField;
        
        private string kennitalaUmbField;
        
        private string aldurField;
        
        private string afdrifField;
        
        private string dagsAfdrifaField;
        
        private string retkodField;
        
        private string retLysField;

        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string TegRec {
            get {
                return this.tegRecField;
            }
            set {
                this.tegRecField = value;
                this.RaisePropertyChanged("TegRec");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string Kennitala {
            get {
                return this.kennitalaField;
            }
            set {
                this.kennitalaField = value;
                this.RaisePropertyChanged("Kennitala");
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string Nafn {
            get {
                return this.nafnField;
            }
            set {
                this.nafnField = value;
                this.RaisePropertyChanged("Nafn");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public string Heimili {
            get {
                return this.heimiliField;
            }
            set {
                this.heimiliField = value;
                this.RaisePropertyChanged("Heimili");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string HeimiliThg {
            get {
                return this.heimiliThgField;
            }
            set {
                this.heimiliThgField = value;
                this.RaisePropertyChanged("HeimiliThg");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string Postnr {
            get {
                return this.postnrField;
            }
            set {
                this.postnrField = value;
                this.RaisePropertyChanged("Postnr");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public string Postfang {
            get {
                return this.postfangField;
            }
            set {
                this.postfangField = value;
                this.RaisePropertyChanged("Postfang");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public string FaedDagur {
            get {
                return this.faedDagurField;
            }
            set {
                this.faedDagurField = value;
                this.RaisePropertyChanged("FaedDagur");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public string Bannkodi {
            get {
                return this.bannkodiField;
            }
            set {
                this.bannkodiField = value;
                this.RaisePropertyChanged("Bannkodi");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public string KennitalaUmb {
            get {
                return this.kennitalaUmbField;
            }
            set {
                this.kennitalaUmbField = value;
                this.RaisePropertyChanged("KennitalaUmb");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public string Aldur {
            get {
                return this.aldurField;
            }
            set {
                this.aldurField = value;
                this.RaisePropertyChanged("Aldur");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public string Afdrif {
            get {
                return this.afdrifField;
            }
            set {
                this.afdrifField = value;
                this.RaisePropertyChanged("Afdrif");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public string DagsAfdrifa {
            get {
                return this.dagsAfdrifaField;
            }
            set {
                this.dagsAfdrifaField = value;
                this.RaisePropertyChanged("DagsAfdrifa");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public string Retkod {
            get {
                return this.retkodField;
            }
            set {
                this.retkodField = value;
                this.RaisePropertyChanged("Retkod");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=14)]
        public string RetLys {
            get {
                return this.retLysField;
            }
            set {
                this.retLysField = value;
                this.RaisePropertyChanged("RetLys");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.ferli.is")]
    public class XML_FYRIRT_Grunn : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string tegRecField;
        
        private string kennitalaField;
        
        private string nafnField;
        
        private string heimiliField;
        
        private string postnrField;
        
        private string postfangField;
        
        private string stofnDagurField;
        
        private string bannkodiField;
        
        private string kennitalaUmbField;
        
        private string ktalaStjornfmField;
        
        private string isatkodiField;
        
        private string isatlysingField;
        
        private string vSKnumerField;
        
        private string aldurField;
        
        private string brottfelltField;
        
        private string dagsBrottfField;
        
        private string retkodField;
        
        private string retLysField;

        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string TegRec {
            get {
                return this.tegRecField;
            }
            set {
                this.tegRecField = value;
                this.RaisePropertyChanged("TegRec");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string Kennitala {
            get {
                return this.kennitalaField;
            }
            set {
                this.kennitalaField = value;
                this.RaisePropertyChanged("Kennitala");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string Nafn {
            get {
                return this.nafnField;
            }
            set {
                this.nafnField = value;
                this.RaisePropertyChanged("Nafn");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public string Heimili {
            get {
                return this.heimiliField;
            }
            set {
                this.heimiliField = value;
                this.RaisePropertyChanged("Heimili");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string Postnr {
            get {
                return this.postnrField;
            }
            set {
                this.postnrField = value;
                this.RaisePropertyChanged("Postnr");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string Postfang {
            get {
                return this.postfangField;
            }
            set {
                this.postfangField = value;
                this.RaisePropertyChanged("Postfang");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public string StofnDagur {
            get {
                return this.stofnDagurField;
            }
            set {
                this.stofnDagurField = value;
                this.RaisePropertyChanged("StofnDagur");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public string Bannkodi {
            get {
                return this.bannkodiField;
            }
            set {
                this.bannkodiField = value;
                this.RaisePropertyChanged("Bannkodi");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public string KennitalaUmb {
            get {
                return this.kennitalaUmbField;
            }
            set {
                this.kennitalaUmbField = value;
                this.RaisePropertyChanged("KennitalaUmb");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public string KtalaStjornfm {
            get {
                return this.ktalaStjornfmField;
            }
            set {
                this.ktalaStjornfmField = value;
                this.RaisePropertyChanged("KtalaStjornfm");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public string Isatkodi {
            get {
                return this.isatkodiField;
            }
            set {
                this.isatkodiField = value;
                this.RaisePropertyChanged("Isatkodi");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public string Isatlysing {
            get {
                return this.isatlysingField;
            }
            set {
                this.isatlysingField = value;
                this.RaisePropertyChanged("Isatlysing");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public string VSKnumer {
            get {
                return this.vSKnumerField;
            }
            set {
                this.vSKnumerField = value;
                this.RaisePropertyChanged("VSKnumer");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public string Aldur {
            get {
                return this.aldurField;
            }
            set {
                this.aldurField = value;
                this.RaisePropertyChanged("Aldur");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=14)]
        public string Brottfellt {
            get {
                return this.brottfelltField;
            }
            set {
                this.brottfelltField = value;
                this.RaisePropertyChanged("Brottfellt");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=15)]
        public string DagsBrottf {
            get {
                return this.dagsBrottfField;
            }
            set {
                this.dagsBrottfField = value;
                this.RaisePropertyChanged("DagsBrottf");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=16)]
        public string Retkod {
            get {
                return this.retkodField;
            }
            set {
                this.retkodField = value;
                this.RaisePropertyChanged("Retkod");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=17)]
        public string RetLys {
            get {
                return this.retLysField;
            }
            set {
                this.retLysField = value;
                this.RaisePropertyChanged("RetLys");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.ferli.is")]
    public class XML_FORSJA : object, System.ComponentModel.INotifyPropertyChanged {
        
        private System.Data.DataSet forsjaField;
        
        private string retkodField;
        
        private string retLysField;

        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public System.Data.DataSet Forsja {
            get {
                return this.forsjaField;
            }
            set {
                this.forsjaField = value;
                this.RaisePropertyChanged("Forsja");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string Retkod {
            get {
                return this.retkodField;
            }
            set {
                this.retkodField = value;
                this.RaisePropertyChanged("Retkod");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string RetLys {
            get {
                return this.retLysField;
            }
            set {
                this.retLysField = value;
                this.RaisePropertyChanged("RetLys");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.ferli.is")]
    public class XML_FJOLSK : object, System.ComponentModel.INotifyPropertyChanged {
        
        private System.Data.DataSet fjolskyldaField;
        
        private string retkodField;
        
        private string retLysField;

        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public System.Data.DataSet Fjolskylda {
            get {
                return this.fjolskyldaField;
            }
            set {
                this.fjolskyldaField = value;
                this.RaisePropertyChanged("Fjolskylda");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string Retkod {
            get {
                return this.retkodField;
            }
            set {
                this.retkodField = value;
                this.RaisePropertyChanged("Retkod");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string RetLys {
            get {
                return this.retLysField;
            }
            set {
                this.retLysField = value;
                this.RaisePropertyChanged("RetLys");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.ferli.is")]
    public class XML_Horfinna_Grunn : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string tegRecField;
        
        private string kennitalaField;
        
        private string nafnField;
        
        private string heimiliField;
        
        private string sveitarfField;
        
        private string faedDagurField;
        
        private string dagsAfdrifaField;
        
        private string afdrifField;
        
        private string athugasemdField;
        
        private string retkodField;
        
        private string retLysField;

        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string TegRec {
            get {
                return this.tegRecField;
            }
            set {
                this.tegRecField = value;
                this.RaisePropertyChanged("TegRec");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string Kennitala {
            get {
                return this.kennitalaField;
            }
            set {
                this.kennitalaField = value;
                this.RaisePropertyChanged("Kennitala");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string Nafn {
            get {
                return this.nafnField;
            }
            set {
                this.nafnField = value;
                this.RaisePropertyChanged("Nafn");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public string Heimili {
            get {
                return this.heimiliField;
            }
            set {
                this.heimiliField = value;
                this.RaisePropertyChanged("Heimili");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string Sveitarf {
            get {
                return this.sveitarfField;
            }
            set {
                this.sveitarfField = value;
                this.RaisePropertyChanged("Sveitarf");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string FaedDagur {
            get {
                return this.faedDagurField;
            }
            set {
                this.faedDagurField = value;
                this.RaisePropertyChanged("FaedDagur");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public string DagsAfdrifa {
            get {
                return this.dagsAfdrifaField;
            }
            set {
                this.dagsAfdrifaField = value;
                this.RaisePropertyChanged("DagsAfdrifa");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public string Afdrif {
            get {
                return this.afdrifField;
            }
            set {
                this.afdrifField = value;
                this.RaisePropertyChanged("Afdrif");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public string Athugasemd {
            get {
                return this.athugasemdField;
            }
            set {
                this.athugasemdField = value;
                this.RaisePropertyChanged("Athugasemd");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public string Retkod {
            get {
                return this.retkodField;
            }
            set {
                this.retkodField = value;
                this.RaisePropertyChanged("Retkod");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public string RetLys {
            get {
                return this.retLysField;
            }
            set {
                this.retLysField = value;
                this.RaisePropertyChanged("RetLys");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.ferli.is")]
    public class XML_Utangards_Grunn : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string tegRecField;
        
        private string kennitalaField;
        
        private string nafnField;
        
        private string heimiliField;
        
        private string postnrField;
        
        private string postfangField;
        
        private string skattsvfField;
        
        private string rikisfangField;
        
        private string faedDagurField;
        
        private string aldurField;
        
        private string kennitalaUmbField;
        
        private string athugasemdField;
        
        private string retkodField;
        
        private string retLysField;

        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public string TegRec {
            get {
                return this.tegRecField;
            }
            set {
                this.tegRecField = value;
                this.RaisePropertyChanged("TegRec");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string Kennitala {
            get {
                return this.kennitalaField;
            }
            set {
                this.kennitalaField = value;
                this.RaisePropertyChanged("Kennitala");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string Nafn {
            get {
                return this.nafnField;
            }
            set {
                this.nafnField = value;
                this.RaisePropertyChanged("Nafn");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public string Heimili {
            get {
                return this.heimiliField;
            }
            set {
                this.heimiliField = value;
                this.RaisePropertyChanged("Heimili");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public string Postnr {
            get {
                return this.postnrField;
            }
            set {
                this.postnrField = value;
                this.RaisePropertyChanged("Postnr");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string Postfang {
            get {
                return this.postfangField;
            }
            set {
                this.postfangField = value;
                this.RaisePropertyChanged("Postfang");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public string Skattsvf {
            get {
                return this.skattsvfField;
            }
            set {
                this.skattsvfField = value;
                this.RaisePropertyChanged("Skattsvf");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public string Rikisfang {
            get {
                return this.rikisfangField;
            }
            set {
                this.rikisfangField = value;
                this.RaisePropertyChanged("Rikisfang");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public string FaedDagur {
            get {
                return this.faedDagurField;
            }
            set {
                this.faedDagurField = value;
                this.RaisePropertyChanged("FaedDagur");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public string Aldur {
            get {
                return this.aldurField;
            }
            set {
                this.aldurField = value;
                this.RaisePropertyChanged("Aldur");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public string KennitalaUmb {
            get {
                return this.kennitalaUmbField;
            }
            set {
                this.kennitalaUmbField = value;
                this.RaisePropertyChanged("KennitalaUmb");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public string Athugasemd {
            get {
                return this.athugasemdField;
            }
            set {
                this.athugasemdField = value;
                this.RaisePropertyChanged("Athugasemd");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public string Retkod {
            get {
                return this.retkodField;
            }
            set {
                this.retkodField = value;
                this.RaisePropertyChanged("Retkod");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public string RetLys {
            get {
                return this.retLysField;
            }
            set {
                this.retLysField = value;
                this.RaisePropertyChanged("RetLys");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.ferli.is")]
    public class XML_Nafn_Listi : object, System.ComponentModel.INotifyPropertyChanged {
        
        private System.Data.DataSet nafnalistiField;
        
        private string fleiriNafnarField;
        
        private string retkodField;
        
        private string retLysField;

        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public System.Data.DataSet Nafnalisti {
            get {
                return this.nafnalistiField;
            }
            set {
                this.nafnalistiField = value;
                this.RaisePropertyChanged("Nafnalisti");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string FleiriNafnar {
            get {
                return this.fleiriNafnarField;
            }
            set {
                this.fleiriNafnarField = value;
                this.RaisePropertyChanged("FleiriNafnar");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public string Retkod {
            get {
                return this.retkodField;
            }
            set {
                this.retkodField = value;
                this.RaisePropertyChanged("Retkod");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public string RetLys {
            get {
                return this.retLysField;
            }
            set {
                this.retLysField = value;
                this.RaisePropertyChanged("RetLys");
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
