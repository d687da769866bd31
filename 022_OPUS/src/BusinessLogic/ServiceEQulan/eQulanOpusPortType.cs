namespace OPUS.BusinessLogic.ServiceEQulan {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="equlan.se", ConfigurationName="ServiceEQulan.eQulanOpusPortType")]
    public interface eQulanOpusPortType {
        
        [System.ServiceModel.OperationContractAttribute(Action="https://equlan.se/opus?method=Login", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(Style=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults=true, Use=System.ServiceModel.OperationFormatUse.Encoded)]
        LoginResponse Login(LoginRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://equlan.se/opus?method=SSOUrl", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(Style=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults=true, Use=System.ServiceModel.OperationFormatUse.Encoded)]
        SSOUrlResponse SSOUrl(SSOUrlRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://equlan.se/opus?method=DeviationUrl", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(Style=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults=true, Use=System.ServiceModel.OperationFormatUse.Encoded)]
        DeviationUrlResponse DeviationUrl(DeviationUrlRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://equlan.se/opus?method=DeviationData", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(Style=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults=true, Use=System.ServiceModel.OperationFormatUse.Encoded)]
        DeviationDataResponse DeviationData(DeviationDataRequest request);
    }
}
