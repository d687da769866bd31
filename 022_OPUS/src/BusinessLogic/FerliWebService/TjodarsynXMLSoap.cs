namespace OPUS.BusinessLogic.FerliWebService {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://xml.ferli.is", ConfigurationName="FerliWebService.TjodarsynXMLSoap")]
    public interface TjodarsynXMLSoap {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/HelloWorld", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        string HelloWorld();
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetNafn_Grunn", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_Nafn_Grunn GetNafn_Grunn(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetNafn_GrunnB", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_Nafn_GrunnB GetNafn_GrunnB(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetNafn_GrunnC", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_Nafn_GrunnC GetNafn_GrunnC(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetNafn_GrunnD", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_Nafn_GrunnD GetNafn_GrunnD(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetNafn_GrunnE", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_Nafn_GrunnE GetNafn_GrunnE(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetNafn_Nanar", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_Nafn_Nanar GetNafn_Nanar(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetNafnaListi", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_Nafn_Listi GetNafnaListi(string str_Nafn, string str_KTala, string str_Lesa, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetNafnaListiNew", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        OPUS.BusinessLogic.FerliWebService.GetNafnaListiNew1 GetNafnaListi1(OPUS.BusinessLogic.FerliWebService.GetNafnaListiNew request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetUtangards_Grunn", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_Utangards_Grunn GetUtangards_Grunn(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetHorfinna_Grunn", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_Horfinna_Grunn GetHorfinna_Grunn(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetFjolskyldu", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_FJOLSK GetFjolskyldu(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetForsja", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_FORSJA GetForsja(string str_Ktala, string str_PassWord);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://xml.ferli.is/GetFyrirtaeki_Grunn", ReplyAction="*")]
        [System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults=true)]
        XML_FYRIRT_Grunn GetFyrirtaeki_Grunn(string str_Ktala, string str_PassWord);
    }
}
