namespace OPUS.BusinessLogic.OptinWebService {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="OptinWebService.IAccountBalancing")]
    public interface IAccountBalancing {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IAccountBalancing/FetchAccountBalancing", ReplyAction="http://tempuri.org/IAccountBalancing/FetchAccountBalancingResponse")]
        OPUS.BusinessLogic.OptinWebService.AccountBalancingResponse FetchAccountBalancing(OPUS.BusinessLogic.OptinWebService.Parameters inputModel);
    }
}
