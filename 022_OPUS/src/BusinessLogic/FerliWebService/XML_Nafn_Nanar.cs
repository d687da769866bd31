namespace OPUS.BusinessLogic.FerliWebService {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.ferli.is")]
    public partial class XML_Nafn_Nanar : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string tegRecField;
        
        private string einkenniField;
        
        private string kennitalaField;
        
        private string nafnField;
        
        private string heimiliField;
        
        private string heimiliTgfField;
        
        private string postnrField;
        
        private string postfangField;
        
        private string sveitarfNumField;
        
        private string sveitarfelagField;
        
        private string logheimKodiField;
        
        private string fjolskylduNrField;
        
        private string rodunNafnsField;
        
        private string kynKodiField;
        
        private string kynLysingField;
        
        private string hjuskaparkodiField;
        
        private string hjuskaparstadaField;
        
        private string bannkodiField;
        
        private string rikisfangKodiField;
        
        private string rikisfangLandField;
        
        private string faedStadSvfField;
        
        private string faedDagurField;
        
        private string kennitalaMakaField;
        
        private string kennitalaUmbField;
        
        private string aldurField;
        
        private string afdrifField;
        
        private string dagsAfdrifaField;
        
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
        public string Einkenni {
            get {
                return this.einkenniField;
            }
            set {
                this.einkenniField = value;
                this.RaisePropertyChanged("Einkenni");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string HeimiliTgf {
            get {
                return this.heimiliTgfField;
            }
            set {
                this.heimiliTgfField = value;
                this.RaisePropertyChanged("HeimiliTgf");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public string SveitarfNum {
            get {
                return this.sveitarfNumField;
            }
            set {
                this.sveitarfNumField = value;
                this.RaisePropertyChanged("SveitarfNum");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public string Sveitarfelag {
            get {
                return this.sveitarfelagField;
            }
            set {
                this.sveitarfelagField = value;
                this.RaisePropertyChanged("Sveitarfelag");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=10)]
        public string LogheimKodi {
            get {
                return this.logheimKodiField;
            }
            set {
                this.logheimKodiField = value;
                this.RaisePropertyChanged("LogheimKodi");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=11)]
        public string FjolskylduNr {
            get {
                return this.fjolskylduNrField;
            }
            set {
                this.fjolskylduNrField = value;
                this.RaisePropertyChanged("FjolskylduNr");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=12)]
        public string RodunNafns {
            get {
                return this.rodunNafnsField;
            }
            set {
                this.rodunNafnsField = value;
                this.RaisePropertyChanged("RodunNafns");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=13)]
        public string KynKodi {
            get {
                return this.kynKodiField;
            }
            set {
                this.kynKodiField = value;
                this.RaisePropertyChanged("KynKodi");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=14)]
        public string KynLysing {
            get {
                return this.kynLysingField;
            }
            set {
                this.kynLysingField = value;
                this.RaisePropertyChanged("KynLysing");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=15)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=16)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=17)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=18)]
        public string RikisfangKodi {
            get {
                return this.rikisfangKodiField;
            }
            set {
                this.rikisfangKodiField = value;
                this.RaisePropertyChanged("RikisfangKodi");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=19)]
        public string RikisfangLand {
            get {
                return this.rikisfangLandField;
            }
            set {
                this.rikisfangLandField = value;
                this.RaisePropertyChanged("RikisfangLand");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=20)]
        public string FaedStadSvf {
            get {
                return this.faedStadSvfField;
            }
            set {
                this.faedStadSvfField = value;
                this.RaisePropertyChanged("FaedStadSvf");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=21)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=22)]
        public string KennitalaMaka {
            get {
                return this.kennitalaMakaField;
            }
            set {
                this.kennitalaMakaField = value;
                this.RaisePropertyChanged("KennitalaMaka");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=23)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=24)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=25)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=26)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=27)]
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
        [System.Xml.Serialization.XmlElementAttribute(Order=28)]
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
