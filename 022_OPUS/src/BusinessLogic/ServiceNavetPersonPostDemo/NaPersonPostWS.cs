namespace OPUS.BusinessLogic.ServiceNavetPersonPostDemo {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="https://pp4.skatteverket.se/naa1/na_epersondata_demo/services/personpost", ConfigurationName="ServiceNavetPersonPostDemo.NaPersonPostWS")]
    public interface NaPersonPostWS {
        
        [System.ServiceModel.OperationContractAttribute(Action="", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(Style=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults=true, Use=System.ServiceModel.OperationFormatUse.Encoded)]
        getDataResponse getData(getDataRequest request);
    }
}
