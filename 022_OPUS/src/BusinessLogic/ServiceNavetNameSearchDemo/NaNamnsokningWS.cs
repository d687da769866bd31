namespace OPUS.BusinessLogic.ServiceNavetNameSearchDemo {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="https://pp4.skatteverket.se/naa1/na_epersondata_demo/services/namnsokning", ConfigurationName="ServiceNavetNameSearchDemo.NaNamnsokningWS")]
    public interface NaNamnsokningWS {
        
        [System.ServiceModel.OperationContractAttribute(Action="", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(Style=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults=true, Use=System.ServiceModel.OperationFormatUse.Encoded)]
        getDataResponse getData(getDataRequest request);
    }
}
