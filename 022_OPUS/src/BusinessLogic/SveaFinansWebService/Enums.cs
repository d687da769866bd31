using System.CodeDom.Compiler;
using System.Xml.Serialization;
using System.Runtime.Serialization;

namespace OPUS.BusinessLogic.SveaFinansWebService 
{
    [GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [DataContractAttribute(Name = "ReturnFormat", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.AddDataWcf.Models")]
    public enum ReturnFormat
    {

        [EnumMemberAttribute()]
        XML,

        [EnumMemberAttribute()]
        OCR,
    }
 
    [GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")]
    [DataContractAttribute(Name = "PaymentLinkFormatEnum", Namespace = "http://schemas.datacontract.org/2004/07/WebPaySolution.Entities.Enums")]
    public enum PaymentLinkFormatEnum
    {

        [EnumMemberAttribute()]
        Both,

        [EnumMemberAttribute()]
        Email,

        [EnumMemberAttribute()]
        SMS,
    }

}
