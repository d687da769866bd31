namespace OPUS.BusinessLogic.CredicareWebService {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="InvoiceInfo", Namespace="http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public partial class InvoiceInfo : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.Case[] CaseListField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.HeaderInfo HeaderInfoField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.Note[] NoteListField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.Transaction[] TransactionListField;

        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.Case[] CaseList {
            get {
                return this.CaseListField;
            }
            set {
                if ((this.CaseListField != value)) {
                    this.CaseListField = value;
                    this.RaisePropertyChanged("CaseList");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.HeaderInfo HeaderInfo {
            get {
                return this.HeaderInfoField;
            }
            set {
                if ((object.ReferenceEquals(this.HeaderInfoField, value) != true)) {
                    this.HeaderInfoField = value;
                    this.RaisePropertyChanged("HeaderInfo");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.Note[] NoteList {
            get {
                return this.NoteListField;
            }
            set {
                if ((this.NoteListField != value)) {
                    this.NoteListField = value;
                    this.RaisePropertyChanged("NoteList");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.Transaction[] TransactionList {
            get {
                return this.TransactionListField;
            }
            set {
                if ((this.TransactionListField != value)) {
                    this.TransactionListField = value;
                    this.RaisePropertyChanged("TransactionList");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="HeaderInfo", Namespace="http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public partial class HeaderInfo : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.Checksums ChecksumsField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string ClaimsStatusField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string ClientCultureField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string ErrorHandlingField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FileCreatorField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FileTypeField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string FileVersionField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string GeneratorIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string InternalMessageIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string MessageIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string PIDField;
        
        [global::System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.Checksums Checksums {
            get {
                return this.ChecksumsField;
            }
            set {
                if ((object.ReferenceEquals(this.ChecksumsField, value) != true)) {
                    this.ChecksumsField = value;
                    this.RaisePropertyChanged("Checksums");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string ClaimsStatus {
            get {
                return this.ClaimsStatusField;
            }
            set {
                if ((object.ReferenceEquals(this.ClaimsStatusField, value) != true)) {
                    this.ClaimsStatusField = value;
                    this.RaisePropertyChanged("ClaimsStatus");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string ClientCulture {
            get {
                return this.ClientCultureField;
            }
            set {
                if ((object.ReferenceEquals(this.ClientCultureField, value) != true)) {
                    this.ClientCultureField = value;
                    this.RaisePropertyChanged("ClientCulture");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string ErrorHandling {
            get {
                return this.ErrorHandlingField;
            }
            set {
                if ((object.ReferenceEquals(this.ErrorHandlingField, value) != true)) {
                    this.ErrorHandlingField = value;
                    this.RaisePropertyChanged("ErrorHandling");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string FileCreator {
            get {
                return this.FileCreatorField;
            }
            set {
                if ((object.ReferenceEquals(this.FileCreatorField, value) != true)) {
                    this.FileCreatorField = value;
                    this.RaisePropertyChanged("FileCreator");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string FileType {
            get {
                return this.FileTypeField;
            }
            set {
                if ((object.ReferenceEquals(this.FileTypeField, value) != true)) {
                    this.FileTypeField = value;
                    this.RaisePropertyChanged("FileType");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string FileVersion {
            get {
                return this.FileVersionField;
            }
            set {
                if ((object.ReferenceEquals(this.FileVersionField, value) != true)) {
                    this.FileVersionField = value;
                    this.RaisePropertyChanged("FileVersion");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string GeneratorID {
            get {
                return this.GeneratorIDField;
            }
            set {
                if ((object.ReferenceEquals(this.GeneratorIDField, value) != true)) {
                    this.GeneratorIDField = value;
                    this.RaisePropertyChanged("GeneratorID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string InternalMessageID {
            get {
                return this.InternalMessageIDField;
            }
            set {
                if ((object.ReferenceEquals(this.InternalMessageIDField, value) != true)) {
                    this.InternalMessageIDField = value;
                    this.RaisePropertyChanged("InternalMessageID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string MessageID {
            get {
                return this.MessageIDField;
            }
            set {
                if ((object.ReferenceEquals(this.MessageIDField, value) != true)) {
                    this.MessageIDField = value;
                    this.RaisePropertyChanged("MessageID");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string PID {
            get {
                return this.PIDField;
            }
            set {
                if ((object.ReferenceEquals(this.PIDField, value) != true)) {
                    this.PIDField = value;
                    this.RaisePropertyChanged("PID");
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
