namespace OPUS.BusinessLogic.PayExWebservice {
    using System.Runtime.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [System.Runtime.Serialization.DataContractAttribute(Namespace="http://schemas.datacontract.org/2004/07/WebPaySolution.Entities.Enums", Name="PaymentLinkFormatEnum")]
    public enum PaymentLinkFormatEnum {
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        Both,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        Email,
        
        [System.Runtime.Serialization.EnumMemberAttribute()]
        SMS,
    }
}
