namespace OPUS.BusinessLogic.PayzmartWebService {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="https://api.payzmart.se/server", ConfigurationName="PayzmartWebService.soapFunctionsPort")]
    public interface soapFunctionsPort {
        
        [System.ServiceModel.OperationContractAttribute(Action="https://api.payzmart.se/server#CreateOrder", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        CreateOrderResponse CreateOrder(CreateOrderRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://api.payzmart.se/server#AccountBalancing", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        AccountBalancingResponse1 AccountBalancing(AccountBalancingRequest request);
    }
}
