namespace OPUS.BusinessLogic.PRIVILIXFolkereg {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://register.privilix.no/PR", ConfigurationName="PRIVILIXFolkereg.IPersonService")]
    public interface IPersonService {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://register.privilix.no/PR/IPersonService/Search", ReplyAction="http://register.privilix.no/PR/IPersonService/SearchResponse")]
        OPUS.BusinessLogic.PRIVILIXFolkereg.SearchResult Search(OPUS.BusinessLogic.PRIVILIXFolkereg.SearchParameters parameters);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://register.privilix.no/PR/IPersonService/GetPerson", ReplyAction="http://register.privilix.no/PR/IPersonService/GetPersonResponse")]
        OPUS.BusinessLogic.PRIVILIXFolkereg.Person GetPerson(OPUS.BusinessLogic.PRIVILIXFolkereg.LookupParameters parameters);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://register.privilix.no/PR/IPersonService/GetPersons", ReplyAction="http://register.privilix.no/PR/IPersonService/GetPersonsResponse")]
        OPUS.BusinessLogic.PRIVILIXFolkereg.Person[] GetPersons(string[] listOfNIN);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://register.privilix.no/PR/IPersonService/GetAddresses", ReplyAction="http://register.privilix.no/PR/IPersonService/GetAddressesResponse")]
        OPUS.BusinessLogic.PRIVILIXFolkereg.Address[] GetAddresses(OPUS.BusinessLogic.PRIVILIXFolkereg.LookupParameters parameters);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://register.privilix.no/PR/IPersonService/GetChildren", ReplyAction="http://register.privilix.no/PR/IPersonService/GetChildrenResponse")]
        OPUS.BusinessLogic.PRIVILIXFolkereg.Person[] GetChildren(string NIN);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://register.privilix.no/PR/IPersonService/GetIdentityChanges", ReplyAction="http://register.privilix.no/PR/IPersonService/GetIdentityChangesResponse")]
        OPUS.BusinessLogic.PRIVILIXFolkereg.IdentityChange[] GetIdentityChanges(System.DateTime from, System.Nullable<System.DateTime> to);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://register.privilix.no/PR/IPersonService/GetChanges", ReplyAction="http://register.privilix.no/PR/IPersonService/GetChangesResponse")]
        OPUS.BusinessLogic.PRIVILIXFolkereg.Person[] GetChanges(System.DateTime from, System.Nullable<System.DateTime> to);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://register.privilix.no/PR/IPersonService/GetAddressesAdvanced", ReplyAction="http://register.privilix.no/PR/IPersonService/GetAddressesAdvancedResponse")]
        OPUS.BusinessLogic.PRIVILIXFolkereg.Address[] GetAddressesAdvanced(OPUS.BusinessLogic.PRIVILIXFolkereg.AdvancedLookupParameters parameters);
    }
}
