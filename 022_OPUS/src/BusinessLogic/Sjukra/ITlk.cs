namespace OPUS.BusinessLogic.Sjukra {
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(Namespace="https://ws.sjukra.is/tlk", ConfigurationName="Sjukra.ITlk")]
    public interface ITlk {
        
        [System.ServiceModel.OperationContractAttribute(Action="https://ws.sjukra.is/tlk/ITlk/profun", ReplyAction="https://ws.sjukra.is/tlk/ITlk/profunResponse")]
        profunResponse profun(profunRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://ws.sjukra.is/tlk/ITlk/greidsluthatttaka", ReplyAction="https://ws.sjukra.is/tlk/ITlk/greidsluthatttakaResponse")]
        greidsluthatttakaResponse greidsluthatttaka(greidsluthatttakaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://ws.sjukra.is/tlk/ITlk/vistaskjal", ReplyAction="https://ws.sjukra.is/tlk/ITlk/vistaskjalResponse")]
        vistaskjalResponse vistaskjal(vistaskjalRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://ws.sjukra.is/tlk/ITlk/fagreidsluyfirlit", ReplyAction="https://ws.sjukra.is/tlk/ITlk/fagreidsluyfirlitResponse")]
        fagreidsluyfirlitResponse fagreidsluyfirlit(fagreidsluyfirlitRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://ws.sjukra.is/tlk/ITlk/fagreidsluskjal", ReplyAction="https://ws.sjukra.is/tlk/ITlk/fagreidsluskjalResponse")]
        fagreidsluskjalResponse fagreidsluskjal(fagreidsluskjalRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://ws.sjukra.is/tlk/ITlk/faskjolgreidslu", ReplyAction="https://ws.sjukra.is/tlk/ITlk/faskjolgreidsluResponse")]
        faskjolgreidsluResponse faskjolgreidslu(faskjolgreidsluRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://ws.sjukra.is/tlk/ITlk/skraheimilistannlaekni", ReplyAction="https://ws.sjukra.is/tlk/ITlk/skraheimilistannlaekniResponse")]
        skraheimilistannlaekniResponse skraheimilistannlaekni(skraheimilistannlaekniRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://ws.sjukra.is/tlk/ITlk/saekjastoduumsoknarlina", ReplyAction="https://ws.sjukra.is/tlk/ITlk/saekjastoduumsoknarlinaResponse")]
        saekjastoduumsoknarlinaResponse saekjastoduumsoknarlina(saekjastoduumsoknarlinaRequest request);
        
        [System.ServiceModel.OperationContractAttribute(Action="https://ws.sjukra.is/tlk/ITlk/saekjaverdskra", ReplyAction="https://ws.sjukra.is/tlk/ITlk/saekjaverdskraResponse")]
        saekjaverdskraResponse saekjaverdskra(saekjaverdskraRequest request);
    }
}
