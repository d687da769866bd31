namespace OPUS.BusinessLogic.ServiceNavetPersonPostLive {

    #pragma warning disable 1591

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xmls.skatteverket.se/se/skatteverket/folkbokforing/na/epersondata/V1")]
    public partial class WebServiceFaultTYPE : object, System.ComponentModel.INotifyPropertyChanged {
        
        private int felkodField;
        
        private string beskrivningField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public int Felkod {
            get {
                return this.felkodField;
            }
            set {
                this.felkodField = value;
                this.RaisePropertyChanged("Felkod");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string Beskrivning {
            get {
                return this.beskrivningField;
            }
            set {
                this.beskrivningField = value;
                this.RaisePropertyChanged("Beskrivning");
            }
        }

        #region INotifyPropertyChanged Members

        /// <remarks/>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        #endregion

        /// <remarks/>
        protected void RaisePropertyChanged(string propertyName) {

            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xmls.skatteverket.se/se/skatteverket/folkbokforing/na/epersondata/V1")]
    public partial class BestallningTYPE : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string orgNrField;
        
        private string bestallningsIdField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="integer", Order=0)]
        public string OrgNr {
            get {
                return this.orgNrField;
            }
            set {
                this.orgNrField = value;
                this.RaisePropertyChanged("OrgNr");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public string BestallningsId {
            get {
                return this.bestallningsIdField;
            }
            set {
                this.bestallningsIdField = value;
                this.RaisePropertyChanged("BestallningsId");
            }
        }

        #region INotifyPropertyChanged Members

        /// <remarks/>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        #endregion

        /// <remarks/>
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }

    #pragma warning restore 1591
}
