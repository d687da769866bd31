namespace OPUS.BusinessLogic.PayExWebservice {
    [System.Serializable()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="Order", Namespace="http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class Order : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private byte[] attachmentField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string checkoutTypeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private Customer customerField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string customerReferenceField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Nullable<int> daysUntilDueField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string externalInvoiceIdField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string externalKidField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string externalOrderIdField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Nullable<System.DateTime> invoiceDateField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Nullable<int> invoiceDeliveryField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Nullable<decimal> invoiceFeeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Nullable<bool> isSecureField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Nullable<PaymentLinkFormatEnum> linkFormatField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string notesField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private OrderRow[] orderRowsField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string originalInvoiceIdField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int printTypeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string providerExternalIdField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Nullable<bool> sellInvoiceField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Nullable<bool> sendLinkField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private WcfAccessCredentials wcfAccessCredentialsField;
        
        [System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public byte[] Attachment {
            get {
                return this.attachmentField;
            }
            set {
                if ((object.ReferenceEquals(this.attachmentField, value) != true)) {
                    this.attachmentField = value;
                    this.RaisePropertyChanged("Attachment");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CheckoutType {
            get {
                return this.checkoutTypeField;
            }
            set {
                if ((object.ReferenceEquals(this.checkoutTypeField, value) != true)) {
                    this.checkoutTypeField = value;
                    this.RaisePropertyChanged("CheckoutType");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public Customer Customer {
            get {
                return this.customerField;
            }
            set {
                if ((object.ReferenceEquals(this.customerField, value) != true)) {
                    this.customerField = value;
                    this.RaisePropertyChanged("Customer");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CustomerReference {
            get {
                return this.customerReferenceField;
            }
            set {
                if ((object.ReferenceEquals(this.customerReferenceField, value) != true)) {
                    this.customerReferenceField = value;
                    this.RaisePropertyChanged("CustomerReference");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Nullable<int> DaysUntilDue {
            get {
                return this.daysUntilDueField;
            }
            set {
                if ((this.daysUntilDueField.Equals(value) != true)) {
                    this.daysUntilDueField = value;
                    this.RaisePropertyChanged("DaysUntilDue");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string ExternalInvoiceId {
            get {
                return this.externalInvoiceIdField;
            }
            set {
                if ((object.ReferenceEquals(this.externalInvoiceIdField, value) != true)) {
                    this.externalInvoiceIdField = value;
                    this.RaisePropertyChanged("ExternalInvoiceId");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string ExternalKid {
            get {
                return this.externalKidField;
            }
            set {
                if ((object.ReferenceEquals(this.externalKidField, value) != true)) {
                    this.externalKidField = value;
                    this.RaisePropertyChanged("ExternalKid");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string ExternalOrderId {
            get {
                return this.externalOrderIdField;
            }
            set {
                if ((object.ReferenceEquals(this.externalOrderIdField, value) != true)) {
                    this.externalOrderIdField = value;
                    this.RaisePropertyChanged("ExternalOrderId");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Nullable<System.DateTime> InvoiceDate {
            get {
                return this.invoiceDateField;
            }
            set {
                if ((this.invoiceDateField.Equals(value) != true)) {
                    this.invoiceDateField = value;
                    this.RaisePropertyChanged("InvoiceDate");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Nullable<int> InvoiceDelivery {
            get {
                return this.invoiceDeliveryField;
            }
            set {
                if ((this.invoiceDeliveryField.Equals(value) != true)) {
                    this.invoiceDeliveryField = value;
                    this.RaisePropertyChanged("InvoiceDelivery");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Nullable<decimal> InvoiceFee {
            get {
                return this.invoiceFeeField;
            }
            set {
                if ((this.invoiceFeeField.Equals(value) != true)) {
                    this.invoiceFeeField = value;
                    this.RaisePropertyChanged("InvoiceFee");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Nullable<bool> IsSecure {
            get {
                return this.isSecureField;
            }
            set {
                if ((this.isSecureField.Equals(value) != true)) {
                    this.isSecureField = value;
                    this.RaisePropertyChanged("IsSecure");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Nullable<PaymentLinkFormatEnum> LinkFormat {
            get {
                return this.linkFormatField;
            }
            set {
                if ((this.linkFormatField.Equals(value) != true)) {
                    this.linkFormatField = value;
                    this.RaisePropertyChanged("LinkFormat");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Notes {
            get {
                return this.notesField;
            }
            set {
                if ((object.ReferenceEquals(this.notesField, value) != true)) {
                    this.notesField = value;
                    this.RaisePropertyChanged("Notes");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public OrderRow[] OrderRows {
            get {
                return this.orderRowsField;
            }
            set {
                if ((object.ReferenceEquals(this.orderRowsField, value) != true)) {
                    this.orderRowsField = value;
                    this.RaisePropertyChanged("OrderRows");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string OriginalInvoiceId {
            get {
                return this.originalInvoiceIdField;
            }
            set {
                if ((object.ReferenceEquals(this.originalInvoiceIdField, value) != true)) {
                    this.originalInvoiceIdField = value;
                    this.RaisePropertyChanged("OriginalInvoiceId");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int PrintType {
            get {
                return this.printTypeField;
            }
            set {
                if ((this.printTypeField.Equals(value) != true)) {
                    this.printTypeField = value;
                    this.RaisePropertyChanged("PrintType");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string ProviderExternalId {
            get {
                return this.providerExternalIdField;
            }
            set {
                if ((object.ReferenceEquals(this.providerExternalIdField, value) != true)) {
                    this.providerExternalIdField = value;
                    this.RaisePropertyChanged("ProviderExternalId");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Nullable<bool> SellInvoice {
            get {
                return this.sellInvoiceField;
            }
            set {
                if ((this.sellInvoiceField.Equals(value) != true)) {
                    this.sellInvoiceField = value;
                    this.RaisePropertyChanged("SellInvoice");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Nullable<bool> SendLink {
            get {
                return this.sendLinkField;
            }
            set {
                if ((this.sendLinkField.Equals(value) != true)) {
                    this.sendLinkField = value;
                    this.RaisePropertyChanged("SendLink");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public WcfAccessCredentials WcfAccessCredentials {
            get {
                return this.wcfAccessCredentialsField;
            }
            set {
                if ((object.ReferenceEquals(this.wcfAccessCredentialsField, value) != true)) {
                    this.wcfAccessCredentialsField = value;
                    this.RaisePropertyChanged("WcfAccessCredentials");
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
    
    [System.Serializable()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="Customer", Namespace="http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class Customer : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string companyNameField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string countryCodeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string emailField;
        
        private string externalCustomerIdField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string firstNameField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string houseNumberField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool isCompanyField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string lastNameField;
        
        private string localityField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string nationalIdNumberField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string phoneField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string streetField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string zipCodeField;
        
        [System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CompanyName {
            get {
                return this.companyNameField;
            }
            set {
                if ((object.ReferenceEquals(this.companyNameField, value) != true)) {
                    this.companyNameField = value;
                    this.RaisePropertyChanged("CompanyName");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string CountryCode {
            get {
                return this.countryCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.countryCodeField, value) != true)) {
                    this.countryCodeField = value;
                    this.RaisePropertyChanged("CountryCode");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Email {
            get {
                return this.emailField;
            }
            set {
                if ((object.ReferenceEquals(this.emailField, value) != true)) {
                    this.emailField = value;
                    this.RaisePropertyChanged("Email");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true, EmitDefaultValue=false)]
        public string ExternalCustomerId {
            get {
                return this.externalCustomerIdField;
            }
            set {
                if ((object.ReferenceEquals(this.externalCustomerIdField, value) != true)) {
                    this.externalCustomerIdField = value;
                    this.RaisePropertyChanged("ExternalCustomerId");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string FirstName {
            get {
                return this.firstNameField;
            }
            set {
                if ((object.ReferenceEquals(this.firstNameField, value) != true)) {
                    this.firstNameField = value;
                    this.RaisePropertyChanged("FirstName");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string HouseNumber {
            get {
                return this.houseNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.houseNumberField, value) != true)) {
                    this.houseNumberField = value;
                    this.RaisePropertyChanged("HouseNumber");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool IsCompany {
            get {
                return this.isCompanyField;
            }
            set {
                if ((this.isCompanyField.Equals(value) != true)) {
                    this.isCompanyField = value;
                    this.RaisePropertyChanged("IsCompany");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string LastName {
            get {
                return this.lastNameField;
            }
            set {
                if ((object.ReferenceEquals(this.lastNameField, value) != true)) {
                    this.lastNameField = value;
                    this.RaisePropertyChanged("LastName");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute(IsRequired=true)]
        public string Locality {
            get {
                return this.localityField;
            }
            set {
                if ((object.ReferenceEquals(this.localityField, value) != true)) {
                    this.localityField = value;
                    this.RaisePropertyChanged("Locality");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string NationalIdNumber {
            get {
                return this.nationalIdNumberField;
            }
            set {
                if ((object.ReferenceEquals(this.nationalIdNumberField, value) != true)) {
                    this.nationalIdNumberField = value;
                    this.RaisePropertyChanged("NationalIdNumber");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Phone {
            get {
                return this.phoneField;
            }
            set {
                if ((object.ReferenceEquals(this.phoneField, value) != true)) {
                    this.phoneField = value;
                    this.RaisePropertyChanged("Phone");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Street {
            get {
                return this.streetField;
            }
            set {
                if ((object.ReferenceEquals(this.streetField, value) != true)) {
                    this.streetField = value;
                    this.RaisePropertyChanged("Street");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string ZipCode {
            get {
                return this.zipCodeField;
            }
            set {
                if ((object.ReferenceEquals(this.zipCodeField, value) != true)) {
                    this.zipCodeField = value;
                    this.RaisePropertyChanged("ZipCode");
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
    
    [System.Serializable()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="OrderRow", Namespace="http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public class OrderRow : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string descriptionField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string externalOrderRowIdField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string nameField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private decimal numberOfUnitsField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string orderRowDocumentIdField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private byte[] pdfContentField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private decimal pricePerUnitField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private bool pricePerUnitWithVatField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string typeField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string unitField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Nullable<int> vatPercentField;
        
        [System.ComponentModel.BrowsableAttribute(false)]
        public System.Runtime.Serialization.ExtensionDataObject ExtensionData {
            get {
                return this.extensionDataField;
            }
            set {
                this.extensionDataField = value;
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Description {
            get {
                return this.descriptionField;
            }
            set {
                if ((object.ReferenceEquals(this.descriptionField, value) != true)) {
                    this.descriptionField = value;
                    this.RaisePropertyChanged("Description");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string ExternalOrderRowId {
            get {
                return this.externalOrderRowIdField;
            }
            set {
                if ((object.ReferenceEquals(this.externalOrderRowIdField, value) != true)) {
                    this.externalOrderRowIdField = value;
                    this.RaisePropertyChanged("ExternalOrderRowId");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Name {
            get {
                return this.nameField;
            }
            set {
                if ((object.ReferenceEquals(this.nameField, value) != true)) {
                    this.nameField = value;
                    this.RaisePropertyChanged("Name");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public decimal NumberOfUnits {
            get {
                return this.numberOfUnitsField;
            }
            set {
                if ((this.numberOfUnitsField.Equals(value) != true)) {
                    this.numberOfUnitsField = value;
                    this.RaisePropertyChanged("NumberOfUnits");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string OrderRowDocumentId {
            get {
                return this.orderRowDocumentIdField;
            }
            set {
                if ((object.ReferenceEquals(this.orderRowDocumentIdField, value) != true)) {
                    this.orderRowDocumentIdField = value;
                    this.RaisePropertyChanged("OrderRowDocumentId");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public byte[] PdfContent {
            get {
                return this.pdfContentField;
            }
            set {
                if ((object.ReferenceEquals(this.pdfContentField, value) != true)) {
                    this.pdfContentField = value;
                    this.RaisePropertyChanged("PdfContent");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public decimal PricePerUnit {
            get {
                return this.pricePerUnitField;
            }
            set {
                if ((this.pricePerUnitField.Equals(value) != true)) {
                    this.pricePerUnitField = value;
                    this.RaisePropertyChanged("PricePerUnit");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public bool PricePerUnitWithVat {
            get {
                return this.pricePerUnitWithVatField;
            }
            set {
                if ((this.pricePerUnitWithVatField.Equals(value) != true)) {
                    this.pricePerUnitWithVatField = value;
                    this.RaisePropertyChanged("PricePerUnitWithVat");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Type {
            get {
                return this.typeField;
            }
            set {
                if ((object.ReferenceEquals(this.typeField, value) != true)) {
                    this.typeField = value;
                    this.RaisePropertyChanged("Type");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public string Unit {
            get {
                return this.unitField;
            }
            set {
                if ((object.ReferenceEquals(this.unitField, value) != true)) {
                    this.unitField = value;
                    this.RaisePropertyChanged("Unit");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Nullable<int> VatPercent {
            get {
                return this.vatPercentField;
            }
            set {
                if ((this.vatPercentField.Equals(value) != true)) {
                    this.vatPercentField = value;
                    this.RaisePropertyChanged("VatPercent");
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
