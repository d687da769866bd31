namespace OPUS.BusinessLogic.ServiceNavetPersonPostLive {
    using System;
    using System.Xml.Serialization;
    using System.Xml.Schema;
    using System.ServiceModel;
    using OPUS.BusinessLogic;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://www.skatteverket.se/folkbokforing/na/personpost/v2", ConfigurationName="ServiceNavetPersonPostLive.PersonpostInterface")]
    public interface PersonpostInterface {
        
        [System.ServiceModel.OperationContractAttribute(Action="", ReplyAction="*")]
        [System.ServiceModel.FaultContractAttribute(typeof(WebServiceFaultTYPE), Action="", Name="WebServiceFault", Namespace="http://xmls.skatteverket.se/se/skatteverket/folkbokforing/na/epersondata/V1")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        getDataResponse getData(getDataRequest request);
    }
}
