namespace OPUS.BusinessLogic.Sjukra
{
    using System.CodeDom.Compiler;
    using System.Diagnostics;
    using System.Xml.Serialization;
    using System.ServiceModel;
    using System.Xml.Schema;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class tlkClient : System.ServiceModel.ClientBase<tlk>, tlk {
        
        public tlkClient() {
        }
        
        public tlkClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public tlkClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public tlkClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public tlkClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }
        
        public OPUS.BusinessLogic.Sjukra.fagreidsluskjalResponse fagreidsluskjal(OPUS.BusinessLogic.Sjukra.fagreidsluskjal request) {
            return base.Channel.fagreidsluskjal(request);
        }

        public OPUS.BusinessLogic.Sjukra.vistaskjalResponse vistaskjal(OPUS.BusinessLogic.Sjukra.vistaskjal request) {
            return base.Channel.vistaskjal(request);
        }

        public OPUS.BusinessLogic.Sjukra.greidsluthatttakaResponse greidsluthatttaka(OPUS.BusinessLogic.Sjukra.greidsluthatttaka request) {
            return base.Channel.greidsluthatttaka(request);
        }

        public OPUS.BusinessLogic.Sjukra.fagreidsluyfirlitResponse fagreidsluyfirlit(OPUS.BusinessLogic.Sjukra.fagreidsluyfirlit request) {
            return base.Channel.fagreidsluyfirlit(request);
        }
        
        public profunResponse profun(OPUS.BusinessLogic.Sjukra.profun request) {
            return base.Channel.profun(request);
        }
        
        public stadfestaskjalResponse stadfestaskjal(OPUS.BusinessLogic.Sjukra.stadfestaskjal request) {
            return base.Channel.stadfestaskjal(request);
        }
        
        public OPUS.BusinessLogic.Sjukra.faskjolgreidsluResponse faskjolgreidslu(OPUS.BusinessLogic.Sjukra.faskjolgreidslu request) {
            return base.Channel.faskjolgreidslu(request);
        }
    }
}
