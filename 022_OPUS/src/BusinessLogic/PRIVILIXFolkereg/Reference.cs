namespace OPUS.BusinessLogic.PRIVILIXFolkereg {
    using System.Runtime.Serialization;
    using System;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Name="AdvancedLookupParameters", Namespace="http://register.privilix.no/PR")]
    [System.SerializableAttribute()]
    public class AdvancedLookupParameters : object, System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged {
        
        [System.NonSerializedAttribute()]
        private System.Runtime.Serialization.ExtensionDataObject extensionDataField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private string[] ListOfNINField;
        
        [System.Runtime.Serialization.OptionalFieldAttribute()]
        private System.Collections.Generic.KeyValuePair<string, string>[] SearchConstraintsField;
        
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
        public string[] ListOfNIN {
            get {
                return this.ListOfNINField;
            }
            set {
                if ((object.ReferenceEquals(this.ListOfNINField, value) != true)) {
                    this.ListOfNINField = value;
                    this.RaisePropertyChanged("ListOfNIN");
                }
            }
        }
        
        [System.Runtime.Serialization.DataMemberAttribute()]
        public System.Collections.Generic.KeyValuePair<string, string>[] SearchConstraints {
            get {
                return this.SearchConstraintsField;
            }
            set {
                if ((object.ReferenceEquals(this.SearchConstraintsField, value) != true)) {
                    this.SearchConstraintsField = value;
                    this.RaisePropertyChanged("SearchConstraints");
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
namespace OPUS.BusinessLogic.PRIVILIXFolkereg {

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class PersonServiceClient : System.ServiceModel.ClientBase<IPersonService>, IPersonService {

        public PersonServiceClient() {
        }
        
        public PersonServiceClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public PersonServiceClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public PersonServiceClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public PersonServiceClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public SearchResult Search(SearchParameters parameters) {
            return base.Channel.Search(parameters);
        }
        
        public Person GetPerson(LookupParameters parameters) {
            return base.Channel.GetPerson(parameters);
        }
        
        public Person[] GetPersons(string[] listOfNIN) {
            return base.Channel.GetPersons(listOfNIN);
        }
        
        public Address[] GetAddresses(LookupParameters parameters) {
            return base.Channel.GetAddresses(parameters);
        }
        
        public Person[] GetChildren(string NIN) {
            return base.Channel.GetChildren(NIN);
        }
        
        public IdentityChange[] GetIdentityChanges(System.DateTime from, System.Nullable<System.DateTime> to) {
            return base.Channel.GetIdentityChanges(from, to);
        }
        
        public Person[] GetChanges(System.DateTime from, System.Nullable<System.DateTime> to) {
            return base.Channel.GetChanges(from, to);
        }
        
        public Address[] GetAddressesAdvanced(AdvancedLookupParameters parameters) {
            return base.Channel.GetAddressesAdvanced(parameters);
        }
    }
}
