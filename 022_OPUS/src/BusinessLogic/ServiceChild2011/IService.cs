namespace OPUS.BusinessLogic.ServiceChild2011 {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="ServiceChild2011.IService")]
    public interface IService {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService/SavePatientCareData", ReplyAction="http://tempuri.org/IService/SavePatientCareDataResponse")]
        void SavePatientCareData(string xml, string password);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IService/SaveEpiData", ReplyAction="http://tempuri.org/IService/SaveEpiDataResponse")]
        void SaveEpiData(string xml, string password);
    }
}
