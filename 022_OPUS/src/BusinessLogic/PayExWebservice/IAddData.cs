namespace OPUS.BusinessLogic.PayExWebservice {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="PayExWebservice.IAddData")]
    public interface IAddData {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/CreateOrder", ReplyAction="http://tempuri.org/IAddData/CreateOrderResponse")]
        OPUS.BusinessLogic.PayExWebservice.CreateInvoiceResponse CreateOrder(OPUS.BusinessLogic.PayExWebservice.Order order);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/GetVersion", ReplyAction="http://tempuri.org/IAddData/GetVersionResponse")]
        string GetVersion();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/DeleteOrder", ReplyAction="http://tempuri.org/IAddData/DeleteOrderResponse")]
        OPUS.BusinessLogic.PayExWebservice.DeleteOrderResponse DeleteOrder(string guid, OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/GetInvoicePdfLink", ReplyAction="http://tempuri.org/IAddData/GetInvoicePdfLinkResponse")]
        OPUS.BusinessLogic.PayExWebservice.InvoicePdfLinkResponse GetInvoicePdfLink(string providerExternalId, string externalOrderId, OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials, int linkType);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/CheckOrderStatus", ReplyAction="http://tempuri.org/IAddData/CheckOrderStatusResponse")]
        OPUS.BusinessLogic.PayExWebservice.CheckOrderStatusResponse CheckOrderStatus(string providerExternalId, string externalOrderId, OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/AccountBalancing", ReplyAction="http://tempuri.org/IAddData/AccountBalancingResponse")]
        OPUS.BusinessLogic.PayExWebservice.AccountBalancingResponse AccountBalancing(OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials, string providerExternalId, System.Nullable<System.DateTime> paymentDate, bool newRecordsOnly, OPUS.BusinessLogic.PayExWebservice.ReturnFormat format);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/CheckProviderStatus", ReplyAction="http://tempuri.org/IAddData/CheckProviderStatusResponse")]
        OPUS.BusinessLogic.PayExWebservice.CheckProviderStatusResponse CheckProviderStatus(string providerExternalId, OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/CreateProvider", ReplyAction="http://tempuri.org/IAddData/CreateProviderResponse")]
        OPUS.BusinessLogic.PayExWebservice.CreateProviderResponse CreateProvider(OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials, OPUS.BusinessLogic.PayExWebservice.Provider provider);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/UpdateProvider", ReplyAction="http://tempuri.org/IAddData/UpdateProviderResponse")]
        OPUS.BusinessLogic.PayExWebservice.UpdateProviderResponse UpdateProvider(OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials, OPUS.BusinessLogic.PayExWebservice.Provider provider, long providerId);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/GetProviders", ReplyAction="http://tempuri.org/IAddData/GetProvidersResponse")]
        OPUS.BusinessLogic.PayExWebservice.GetProviderResponse GetProviders(string orgNumber, OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/GetProviderData", ReplyAction="http://tempuri.org/IAddData/GetProviderDataResponse")]
        OPUS.BusinessLogic.PayExWebservice.GetProviderDataResponse GetProviderData(string id, int partnerId, OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAddData/ActivateProvider", ReplyAction="http://tempuri.org/IAddData/ActivateProviderResponse")]
        OPUS.BusinessLogic.PayExWebservice.UpdateProviderResponse ActivateProvider(OPUS.BusinessLogic.PayExWebservice.WcfAccessCredentials credentials, string providerExternalId, int partnerId, byte[] agreementDocument, bool hasAgreementIssues);
    }
}
