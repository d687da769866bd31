namespace OPUS.BusinessLogic.CredicareWebService
{
    using System.Diagnostics;
    using System.ServiceModel;
    using System.Runtime.Serialization;
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Runtime.Serialization.DataContractAttribute(Name="Checksum", Namespace="http://schemas.datacontract.org/2004/07/USDF.Core.DomainObjects.ImportStatus")]
    public class Checksum : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int NumberOfCustomersField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int NumberOfInvoicesField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private int NumberOfPaymentsField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private double TotalMainInvoiceAmountField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private double TotalMainPaymentAmountField;
        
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
        public int NumberOfCustomers {
            get {
                return this.NumberOfCustomersField;
            }
            set {
                if ((this.NumberOfCustomersField.Equals(value) != true)) {
                    this.NumberOfCustomersField = value;
                    this.RaisePropertyChanged("NumberOfCustomers");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int NumberOfInvoices {
            get {
                return this.NumberOfInvoicesField;
            }
            set {
                if ((this.NumberOfInvoicesField.Equals(value) != true)) {
                    this.NumberOfInvoicesField = value;
                    this.RaisePropertyChanged("NumberOfInvoices");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public int NumberOfPayments {
            get {
                return this.NumberOfPaymentsField;
            }
            set {
                if ((this.NumberOfPaymentsField.Equals(value) != true)) {
                    this.NumberOfPaymentsField = value;
                    this.RaisePropertyChanged("NumberOfPayments");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public double TotalMainInvoiceAmount {
            get {
                return this.TotalMainInvoiceAmountField;
            }
            set {
                if ((this.TotalMainInvoiceAmountField.Equals(value) != true)) {
                    this.TotalMainInvoiceAmountField = value;
                    this.RaisePropertyChanged("TotalMainInvoiceAmount");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public double TotalMainPaymentAmount {
            get {
                return this.TotalMainPaymentAmountField;
            }
            set {
                if ((this.TotalMainPaymentAmountField.Equals(value) != true)) {
                    this.TotalMainPaymentAmountField = value;
                    this.RaisePropertyChanged("TotalMainPaymentAmount");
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class USDFServiceClient : System.ServiceModel.ClientBase<IUSDFService>, IUSDFService {

        public USDFServiceClient() {
        }

        public USDFServiceClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }

        public USDFServiceClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }

        public USDFServiceClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }

        public USDFServiceClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }

        public string UploadClaims(string xml) {
            return base.Channel.UploadClaims(xml);
        }
        
        public OPUS.BusinessLogic.CredicareWebService.UploadReceipt UploadClaimsFromInvoiceInfo(OPUS.BusinessLogic.CredicareWebService.InvoiceInfo invoiceInfo) {
            return base.Channel.UploadClaimsFromInvoiceInfo(invoiceInfo);
        }
        
        public string CancelInvoice(string referenceNo) {
            return base.Channel.CancelInvoice(referenceNo);
        }
        
        public string RePrintInvoice(string referenceNo) {
            return base.Channel.RePrintInvoice(referenceNo);
        }
        
        public string[] GetRemitFileList() {
            return base.Channel.GetRemitFileList();
        }
        
        public string GetRemitFileByName(string fileName) {
            return base.Channel.GetRemitFileByName(fileName);
        }
        
        public string[] GetImportReceiptFileList() {
            return base.Channel.GetImportReceiptFileList();
        }
        
        public string[] GetImportReceiptFileListByDateRange(string fromDate, string toDate) {
            return base.Channel.GetImportReceiptFileListByDateRange(fromDate, toDate);
        }
        
        public string GetImportReceiptFileByName(string fileName) {
            return base.Channel.GetImportReceiptFileByName(fileName);
        }
        
        public OPUS.BusinessLogic.CredicareWebService.InvoiceImportReceiptInfo GetImportReceiptInfoFileByName(string fileName) {
            return base.Channel.GetImportReceiptInfoFileByName(fileName);
        }
    }
}
