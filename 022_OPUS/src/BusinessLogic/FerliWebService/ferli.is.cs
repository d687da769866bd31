namespace OPUS.BusinessLogic.FerliWebService {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetNafnaListiNew", WrapperNamespace="http://xml.ferli.is", IsWrapped=true)]
    public class GetNafnaListiNew {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://xml.ferli.is", Order=0)]
        public string str_Nafn;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://xml.ferli.is", Order=1)]
        public string str_KTala;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://xml.ferli.is", Order=2)]
        public string str_Lesa;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://xml.ferli.is", Order=3)]
        public string str_PassWord;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://xml.ferli.is", Order=4)]
        public string str_Eink;
        
        public GetNafnaListiNew() {
        }
        
        public GetNafnaListiNew(string str_Nafn, string str_KTala, string str_Lesa, string str_PassWord, string str_Eink) {
            this.str_Nafn = str_Nafn;
            this.str_KTala = str_KTala;
            this.str_Lesa = str_Lesa;
            this.str_PassWord = str_PassWord;
            this.str_Eink = str_Eink;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="GetNafnaListiNewResponse", WrapperNamespace="http://xml.ferli.is", IsWrapped=true)]
    public class GetNafnaListiNew1 {
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://xml.ferli.is", Order=0)]
        public XML_Nafn_Listi GetNafnaListiNewResult;
        
        public GetNafnaListiNew1() {
        }
        
        public GetNafnaListiNew1(XML_Nafn_Listi GetNafnaListiNewResult) {
            this.GetNafnaListiNewResult = GetNafnaListiNewResult;
        }
    }
    
    /// <remarks/>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    public class TjodarsynXMLSoapClient : System.ServiceModel.ClientBase<TjodarsynXMLSoap>, TjodarsynXMLSoap {
        public TjodarsynXMLSoapClient() {
        }
        
        public TjodarsynXMLSoapClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public TjodarsynXMLSoapClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public TjodarsynXMLSoapClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public TjodarsynXMLSoapClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public string HelloWorld() {
            return base.Channel.HelloWorld();
        }
        
        public XML_Nafn_Grunn GetNafn_Grunn(string str_Ktala, string str_PassWord) {
            return base.Channel.GetNafn_Grunn(str_Ktala, str_PassWord);
        }
        
        public XML_Nafn_GrunnB GetNafn_GrunnB(string str_Ktala, string str_PassWord) {
            return base.Channel.GetNafn_GrunnB(str_Ktala, str_PassWord);
        }
        
        public XML_Nafn_GrunnC GetNafn_GrunnC(string str_Ktala, string str_PassWord) {
            return base.Channel.GetNafn_GrunnC(str_Ktala, str_PassWord);
        }
        
        public XML_Nafn_GrunnD GetNafn_GrunnD(string str_Ktala, string str_PassWord) {
            return base.Channel.GetNafn_GrunnD(str_Ktala, str_PassWord);
        }
        
        public XML_Nafn_GrunnE GetNafn_GrunnE(string str_Ktala, string str_PassWord) {
            return base.Channel.GetNafn_GrunnE(str_Ktala, str_PassWord);
        }
        
        public XML_Nafn_Nanar GetNafn_Nanar(string str_Ktala, string str_PassWord) {
            return base.Channel.GetNafn_Nanar(str_Ktala, str_PassWord);
        }
        
        public XML_Nafn_Listi GetNafnaListi(string str_Nafn, string str_KTala, string str_Lesa, string str_PassWord) {
            return base.Channel.GetNafnaListi(str_Nafn, str_KTala, str_Lesa, str_PassWord);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        GetNafnaListiNew1 TjodarsynXMLSoap.GetNafnaListi1(GetNafnaListiNew request) {
            return base.Channel.GetNafnaListi1(request);
        }
        
        public XML_Nafn_Listi GetNafnaListi1(string str_Nafn, string str_KTala, string str_Lesa, string str_PassWord, string str_Eink) {
            GetNafnaListiNew inValue = new GetNafnaListiNew();
            inValue.str_Nafn = str_Nafn;
            inValue.str_KTala = str_KTala;
            inValue.str_Lesa = str_Lesa;
            inValue.str_PassWord = str_PassWord;
            inValue.str_Eink = str_Eink;
            GetNafnaListiNew1 retVal = ((TjodarsynXMLSoap)(this)).GetNafnaListi1(inValue);
            return retVal.GetNafnaListiNewResult;
        }
        
        public XML_Utangards_Grunn GetUtangards_Grunn(string str_Ktala, string str_PassWord) {
            return base.Channel.GetUtangards_Grunn(str_Ktala, str_PassWord);
        }
        
        public XML_Horfinna_Grunn GetHorfinna_Grunn(string str_Ktala, string str_PassWord) {
            return base.Channel.GetHorfinna_Grunn(str_Ktala, str_PassWord);
        }
        
        public XML_FJOLSK GetFjolskyldu(string str_Ktala, string str_PassWord) {
            return base.Channel.GetFjolskyldu(str_Ktala, str_PassWord);
        }
        
        public XML_FORSJA GetForsja(string str_Ktala, string str_PassWord) {
            return base.Channel.GetForsja(str_Ktala, str_PassWord);
        }
        
        public XML_FYRIRT_Grunn GetFyrirtaeki_Grunn(string str_Ktala, string str_PassWord) {
            return base.Channel.GetFyrirtaeki_Grunn(str_Ktala, str_PassWord);
        }
    }
}
