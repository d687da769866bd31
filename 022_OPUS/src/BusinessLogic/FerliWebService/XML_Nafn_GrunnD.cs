namespace OPUS.BusinessLogic.FerliWebService {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.ferli.is")]
    public partial class XML_Nafn_GrunnD : object, System.ComponentModel.INotifyPropertyChanged {
        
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
        
        private string hjuskaparkodiField;
        
        private string hjuskaparstadaField;
        
        private string makaKennitalaField;
        
        private string makaNafnField;
        
        private string retkodField;
        
        private string retLysField;
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public string Hjuskaparkodi {
            get {
                return this.hjuskaparkodiField;
            }
            set {
                this.hjuskaparkodiField = value;
                this.RaisePropertyChanged("Hjuskaparkodi");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=14)]
        public string Hjuskaparstada {
            get {
                return this.hjuskaparstadaField;
            }
            set {
                this.hjuskaparstadaField = value;
                this.RaisePropertyChanged("Hjuskaparstada");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=15)]
        public string MakaKennitala {
            get {
                return this.makaKennitalaField;
            }
            set {
                this.makaKennitalaField = value;
                this.RaisePropertyChanged("MakaKennitala");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=16)]
        public string MakaNafn {
            get {
                return this.makaNafnField;
            }
            set {
                this.makaNafnField = value;
                this.RaisePropertyChanged("MakaNafn");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=17)]
        public string Retkod {
            get {
                return this.retkodField;
            }
            set {
                this.retkodField = value;
                this.RaisePropertyChanged("Retkod");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=18)]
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
