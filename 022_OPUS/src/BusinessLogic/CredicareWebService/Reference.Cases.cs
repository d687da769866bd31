namespace OPUS.BusinessLogic.CredicareWebService {
    using System.Runtime.Serialization;
    using System;

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="Case", Namespace="http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public class Case : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {

        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CID2Field;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CaseDebtWarningField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CaseNumberField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CaseReportGroupField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CaseStatusField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CaseTypeField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.Customer[] CustomerListField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.IItem[] IItemListField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.Note[] NoteListField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string PIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string PayNoteDateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.PrintingInfo PrintingInfoField;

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
        public string CID {
            get {
                return this.CIDField;
            }
            set {
                if ((object.ReferenceEquals(this.CIDField, value) != true)) {
                    this.CIDField = value;
                    this.RaisePropertyChanged("CID");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CID2 {
            get {
                return this.CID2Field;
            }
            set {
                if ((object.ReferenceEquals(this.CID2Field, value) != true)) {
                    this.CID2Field = value;
                    this.RaisePropertyChanged("CID2");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CaseDebtWarning {
            get {
                return this.CaseDebtWarningField;
            }
            set {
                if ((object.ReferenceEquals(this.CaseDebtWarningField, value) != true)) {
                    this.CaseDebtWarningField = value;
                    this.RaisePropertyChanged("CaseDebtWarning");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CaseNumber {
            get {
                return this.CaseNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.CaseNumberField, value) != true)) {
                    this.CaseNumberField = value;
                    this.RaisePropertyChanged("CaseNumber");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CaseReportGroup {
            get {
                return this.CaseReportGroupField;
            }
            set {
                if ((object.ReferenceEquals(this.CaseReportGroupField, value) != true)) {
                    this.CaseReportGroupField = value;
                    this.RaisePropertyChanged("CaseReportGroup");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CaseStatus {
            get {
                return this.CaseStatusField;
            }
            set {
                if ((object.ReferenceEquals(this.CaseStatusField, value) != true)) {
                    this.CaseStatusField = value;
                    this.RaisePropertyChanged("CaseStatus");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CaseType {
            get {
                return this.CaseTypeField;
            }
            set {
                if ((object.ReferenceEquals(this.CaseTypeField, value) != true)) {
                    this.CaseTypeField = value;
                    this.RaisePropertyChanged("CaseType");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.Customer[] CustomerList {
            get {
                return this.CustomerListField;
            }
            set {
                if ((object.ReferenceEquals(this.CustomerListField, value) != true)) {
                    this.CustomerListField = value;
                    this.RaisePropertyChanged("CustomerList");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.IItem[] IItemList {
            get {
                return this.IItemListField;
            }
            set {
                if ((object.ReferenceEquals(this.IItemListField, value) != true)) {
                    this.IItemListField = value;
                    this.RaisePropertyChanged("IItemList");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.Note[] NoteList {
            get {
                return this.NoteListField;
            }
            set {
                if ((object.ReferenceEquals(this.NoteListField, value) != true)) {
                    this.NoteListField = value;
                    this.RaisePropertyChanged("NoteList");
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

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string PayNoteDate {
            get {
                return this.PayNoteDateField;
            }
            set {
                if ((object.ReferenceEquals(this.PayNoteDateField, value) != true)) {
                    this.PayNoteDateField = value;
                    this.RaisePropertyChanged("PayNoteDate");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.PrintingInfo PrintingInfo {
            get {
                return this.PrintingInfoField;
            }
            set {
                if ((object.ReferenceEquals(this.PrintingInfoField, value) != true)) {
                    this.PrintingInfoField = value;
                    this.RaisePropertyChanged("PrintingInfo");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public OPUS.BusinessLogic.CredicareWebService.Transaction[] TransactionList {
            get {
                return this.TransactionListField;
            }
            set {
                if ((object.ReferenceEquals(this.TransactionListField, value) != true)) {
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

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="Note", Namespace="http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public class Note : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {

        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CaseNumberField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string NActionField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string NCreatorField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string NDateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string NDueDateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string NTextField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string PIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TNumberField;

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
        public string CID {
            get {
                return this.CIDField;
            }
            set {
                if ((object.ReferenceEquals(this.CIDField, value) != true)) {
                    this.CIDField = value;
                    this.RaisePropertyChanged("CID");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CaseNumber {
            get {
                return this.CaseNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.CaseNumberField, value) != true)) {
                    this.CaseNumberField = value;
                    this.RaisePropertyChanged("CaseNumber");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string NAction {
            get {
                return this.NActionField;
            }
            set {
                if ((object.ReferenceEquals(this.NActionField, value) != true)) {
                    this.NActionField = value;
                    this.RaisePropertyChanged("NAction");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string NCreator {
            get {
                return this.NCreatorField;
            }
            set {
                if ((object.ReferenceEquals(this.NCreatorField, value) != true)) {
                    this.NCreatorField = value;
                    this.RaisePropertyChanged("NCreator");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string NDate {
            get {
                return this.NDateField;
            }
            set {
                if ((object.ReferenceEquals(this.NDateField, value) != true)) {
                    this.NDateField = value;
                    this.RaisePropertyChanged("NDate");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string NDueDate {
            get {
                return this.NDueDateField;
            }
            set {
                if ((object.ReferenceEquals(this.NDueDateField, value) != true)) {
                    this.NDueDateField = value;
                    this.RaisePropertyChanged("NDueDate");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string NText {
            get {
                return this.NTextField;
            }
            set {
                if ((object.ReferenceEquals(this.NTextField, value) != true)) {
                    this.NTextField = value;
                    this.RaisePropertyChanged("NText");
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

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TNumber {
            get {
                return this.TNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.TNumberField, value) != true)) {
                    this.TNumberField = value;
                    this.RaisePropertyChanged("TNumber");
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

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="Transaction", Namespace="http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public class Transaction : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {

        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string PIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private double TAmountField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TCreditInvoiceField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TDateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TDueDateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TInfoField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TInterestDateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private double TInterestRateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TKidField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TNumberField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TStatusField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string TTypeField;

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
        public string CID {
            get {
                return this.CIDField;
            }
            set {
                if ((object.ReferenceEquals(this.CIDField, value) != true)) {
                    this.CIDField = value;
                    this.RaisePropertyChanged("CID");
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

        [System.Runtime.Serialization.DataMemberAttribute()]
        public double TAmount {
            get {
                return this.TAmountField;
            }
            set {
                if ((this.TAmountField.Equals(value) != true)) {
                    this.TAmountField = value;
                    this.RaisePropertyChanged("TAmount");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TCreditInvoice {
            get {
                return this.TCreditInvoiceField;
            }
            set {
                if ((object.ReferenceEquals(this.TCreditInvoiceField, value) != true)) {
                    this.TCreditInvoiceField = value;
                    this.RaisePropertyChanged("TCreditInvoice");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TDate {
            get {
                return this.TDateField;
            }
            set {
                if ((object.ReferenceEquals(this.TDateField, value) != true)) {
                    this.TDateField = value;
                    this.RaisePropertyChanged("TDate");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TDueDate {
            get {
                return this.TDueDateField;
            }
            set {
                if ((object.ReferenceEquals(this.TDueDateField, value) != true)) {
                    this.TDueDateField = value;
                    this.RaisePropertyChanged("TDueDate");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TInfo {
            get {
                return this.TInfoField;
            }
            set {
                if ((object.ReferenceEquals(this.TInfoField, value) != true)) {
                    this.TInfoField = value;
                    this.RaisePropertyChanged("TInfo");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TInterestDate {
            get {
                return this.TInterestDateField;
            }
            set {
                if ((object.ReferenceEquals(this.TInterestDateField, value) != true)) {
                    this.TInterestDateField = value;
                    this.RaisePropertyChanged("TInterestDate");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public double TInterestRate {
            get {
                return this.TInterestRateField;
            }
            set {
                if ((this.TInterestRateField.Equals(value) != true)) {
                    this.TInterestRateField = value;
                    this.RaisePropertyChanged("TInterestRate");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TKid {
            get {
                return this.TKidField;
            }
            set {
                if ((object.ReferenceEquals(this.TKidField, value) != true)) {
                    this.TKidField = value;
                    this.RaisePropertyChanged("TKid");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TNumber {
            get {
                return this.TNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.TNumberField, value) != true)) {
                    this.TNumberField = value;
                    this.RaisePropertyChanged("TNumber");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TStatus {
            get {
                return this.TStatusField;
            }
            set {
                if ((object.ReferenceEquals(this.TStatusField, value) != true)) {
                    this.TStatusField = value;
                    this.RaisePropertyChanged("TStatus");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string TType {
            get {
                return this.TTypeField;
            }
            set {
                if ((object.ReferenceEquals(this.TTypeField, value) != true)) {
                    this.TTypeField = value;
                    this.RaisePropertyChanged("TType");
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

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="PrintingInfo", Namespace="http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public class PrintingInfo : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {

        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IDeliveryAddressField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IDeliveryIdNoField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IDeliveryNameField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IDeliveryNumberField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IOrderDateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string IOrderNumberField;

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
        public string CID {
            get {
                return this.CIDField;
            }
            set {
                if ((object.ReferenceEquals(this.CIDField, value) != true)) {
                    this.CIDField = value;
                    this.RaisePropertyChanged("CID");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string IDeliveryAddress {
            get {
                return this.IDeliveryAddressField;
            }
            set {
                if ((object.ReferenceEquals(this.IDeliveryAddressField, value) != true)) {
                    this.IDeliveryAddressField = value;
                    this.RaisePropertyChanged("IDeliveryAddress");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string IDeliveryIdNo {
            get {
                return this.IDeliveryIdNoField;
            }
            set {
                if ((object.ReferenceEquals(this.IDeliveryIdNoField, value) != true)) {
                    this.IDeliveryIdNoField = value;
                    this.RaisePropertyChanged("IDeliveryIdNo");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string IDeliveryName {
            get {
                return this.IDeliveryNameField;
            }
            set {
                if ((object.ReferenceEquals(this.IDeliveryNameField, value) != true)) {
                    this.IDeliveryNameField = value;
                    this.RaisePropertyChanged("IDeliveryName");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string IDeliveryNumber {
            get {
                return this.IDeliveryNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.IDeliveryNumberField, value) != true)) {
                    this.IDeliveryNumberField = value;
                    this.RaisePropertyChanged("IDeliveryNumber");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string IOrderDate {
            get {
                return this.IOrderDateField;
            }
            set {
                if ((object.ReferenceEquals(this.IOrderDateField, value) != true)) {
                    this.IOrderDateField = value;
                    this.RaisePropertyChanged("IOrderDate");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string IOrderNumber {
            get {
                return this.IOrderNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.IOrderNumberField, value) != true)) {
                    this.IOrderNumberField = value;
                    this.RaisePropertyChanged("IOrderNumber");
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

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="Customer", Namespace="http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects")]
    public class Customer : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {

        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OPUS.BusinessLogic.CredicareWebService.Address[] AddressListField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CBirthdateField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CDebtorTypeField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CFirstNameField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CHomeField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CIDField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CLastNameField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CMailField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CMobileField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string COrganisationField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CSocialSecurityNoField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CTypeField;

        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string CWorkField;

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
        public OPUS.BusinessLogic.CredicareWebService.Address[] AddressList {
            get {
                return this.AddressListField;
            }
            set {
                if ((object.ReferenceEquals(this.AddressListField, value) != true)) {
                    this.AddressListField = value;
                    this.RaisePropertyChanged("AddressList");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CBirthdate {
            get {
                return this.CBirthdateField;
            }
            set {
                if ((object.ReferenceEquals(this.CBirthdateField, value) != true)) {
                    this.CBirthdateField = value;
                    this.RaisePropertyChanged("CBirthdate");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CDebtorType {
            get {
                return this.CDebtorTypeField;
            }
            set {
                if ((object.ReferenceEquals(this.CDebtorTypeField, value) != true)) {
                    this.CDebtorTypeField = value;
                    this.RaisePropertyChanged("CDebtorType");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CFirstName {
            get {
                return this.CFirstNameField;
            }
            set {
                if ((object.ReferenceEquals(this.CFirstNameField, value) != true)) {
                    this.CFirstNameField = value;
                    this.RaisePropertyChanged("CFirstName");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CHome {
            get {
                return this.CHomeField;
            }
            set {
                if ((object.ReferenceEquals(this.CHomeField, value) != true)) {
                    this.CHomeField = value;
                    this.RaisePropertyChanged("CHome");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CID {
            get {
                return this.CIDField;
            }
            set {
                if ((object.ReferenceEquals(this.CIDField, value) != true)) {
                    this.CIDField = value;
                    this.RaisePropertyChanged("CID");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CLastName {
            get {
                return this.CLastNameField;
            }
            set {
                if ((object.ReferenceEquals(this.CLastNameField, value) != true)) {
                    this.CLastNameField = value;
                    this.RaisePropertyChanged("CLastName");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CMail {
            get {
                return this.CMailField;
            }
            set {
                if ((object.ReferenceEquals(this.CMailField, value) != true)) {
                    this.CMailField = value;
                    this.RaisePropertyChanged("CMail");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CMobile {
            get {
                return this.CMobileField;
            }
            set {
                if ((object.ReferenceEquals(this.CMobileField, value) != true)) {
                    this.CMobileField = value;
                    this.RaisePropertyChanged("CMobile");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string COrganisation {
            get {
                return this.COrganisationField;
            }
            set {
                if ((object.ReferenceEquals(this.COrganisationField, value) != true)) {
                    this.COrganisationField = value;
                    this.RaisePropertyChanged("COrganisation");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CSocialSecurityNo {
            get {
                return this.CSocialSecurityNoField;
            }
            set {
                if ((object.ReferenceEquals(this.CSocialSecurityNoField, value) != true)) {
                    this.CSocialSecurityNoField = value;
                    this.RaisePropertyChanged("CSocialSecurityNo");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CType {
            get {
                return this.CTypeField;
            }
            set {
                if ((object.ReferenceEquals(this.CTypeField, value) != true)) {
                    this.CTypeField = value;
                    this.RaisePropertyChanged("CType");
                }
            }
        }

        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CWork {
            get {
                return this.CWorkField;
            }
            set {
                if ((object.ReferenceEquals(this.CWorkField, value) != true)) {
                    this.CWorkField = value;
                    this.RaisePropertyChanged("CWork");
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
