namespace OPUS.BusinessLogic.ServiceNavetNameSearchLive {
    using System;
    using System.Xml.Serialization;
    using System.Xml;
    using System.Xml.Schema;
    using System.ServiceModel;
    using OPUS.BusinessLogic;
    using WebServiceFaultTYPE = OPUS.BusinessLogic.ServiceNavetPersonPostLive.WebServiceFaultTYPE;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://www.skatteverket.se/folkbokforing/na/namnsokning/v2", ConfigurationName="ServiceNavetNameSearchLive.NamnsokningInterface")]
    public interface NamnsokningInterface {
        
        [System.ServiceModel.OperationContractAttribute(Action="", ReplyAction="*")]
        [System.ServiceModel.FaultContractAttribute(typeof(WebServiceFaultTYPE), Action="", Name="WebServiceFault", Namespace="http://xmls.skatteverket.se/se/skatteverket/folkbokforing/na/epersondata/V1")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        getDataResponse getData(getDataRequest request);
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34230")]
    [System.SerializableAttribute()]
    public enum KonTYPE {
        
        K,
        
        M,
    }
}
