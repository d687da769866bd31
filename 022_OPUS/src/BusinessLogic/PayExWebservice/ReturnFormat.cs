namespace OPUS.BusinessLogic.PayExWebservice {
    using System.Runtime.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models.Acc" +
        "ountBalancing", Name="ReturnFormat")]
    public enum ReturnFormat {
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        XML,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        OCR,
    }
}
