// The response messages of the Icelandic TLK service (ITlk) and the request of its connection probe (profun) that
// ITlk.cs and Reference.cs name and that stand in no other file. Each response carries its operation's result as
// <operation>Result (SjukraService, SjukraFacade and ClaimSubmitter read vistaskjalResult and
// greidsluthatttakaResult), typed with the result class of that operation that stands in this folder.
namespace OPUS.BusinessLogic.Sjukra
{
    using System.ServiceModel;

    [MessageContract(WrapperName = "profun", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class profunRequest
    {
    }

    [MessageContract(WrapperName = "profunResponse", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class profunResponse
    {
        /// <summary>
        /// The field name, the tlk namespace and Order 0 must match the element that the service
        /// writes inside the profunResponse wrapper.
        /// </summary>
        [MessageBodyMember(Namespace = "https://ws.sjukra.is/tlk", Order = 0)]
        public SvarType profunResult;
    }

    [MessageContract(WrapperName = "greidsluthatttakaResponse", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class greidsluthatttakaResponse
    {
        /// <summary>
        /// It follows the same shape as profunResponse: one body member named after the operation
        /// plus Result, in the tlk namespace.
        /// </summary>
        [MessageBodyMember(Namespace = "https://ws.sjukra.is/tlk", Order = 0)]
        public Greidsluthatttaka greidsluthatttakaResult;
    }

    [MessageContract(WrapperName = "vistaskjalResponse", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class vistaskjalResponse
    {
        /// <summary>
        /// vistaskjalResult is typed as VistaSkjalType. The field name is the element name read
        /// from inside vistaskjalResponse.
        /// </summary>
        [MessageBodyMember(Namespace = "https://ws.sjukra.is/tlk", Order = 0)]
        public VistaSkjalType vistaskjalResult;
    }

    [MessageContract(WrapperName = "fagreidsluyfirlitResponse", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class fagreidsluyfirlitResponse
    {
        /// <summary>
        /// This response carries a FaGreidsluYfirlitType under fagreidsluyfirlitResult.
        /// </summary>
        [MessageBodyMember(Namespace = "https://ws.sjukra.is/tlk", Order = 0)]
        public FaGreidsluYfirlitType fagreidsluyfirlitResult;
    }

    [MessageContract(WrapperName = "fagreidsluskjalResponse", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class fagreidsluskjalResponse
    {
        /// <summary>
        /// This response carries a FaGreidsluSkjalType under fagreidsluskjalResult.
        /// </summary>
        [MessageBodyMember(Namespace = "https://ws.sjukra.is/tlk", Order = 0)]
        public FaGreidsluSkjalType fagreidsluskjalResult;
    }

    [MessageContract(WrapperName = "faskjolgreidsluResponse", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class faskjolgreidsluResponse
    {
        /// <summary>
        /// This response carries a FaSkjolGreidsluType under faskjolgreidsluResult.
        /// </summary>
        [MessageBodyMember(Namespace = "https://ws.sjukra.is/tlk", Order = 0)]
        public FaSkjolGreidsluType faskjolgreidsluResult;
    }

    [MessageContract(WrapperName = "skraheimilistannlaekniResponse", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class skraheimilistannlaekniResponse
    {
        /// <summary>
        /// Unlike most of the other results, this one is typed SkraHeimilisTannlaekni, with no Type
        /// suffix.
        /// </summary>
        [MessageBodyMember(Namespace = "https://ws.sjukra.is/tlk", Order = 0)]
        public SkraHeimilisTannlaekni skraheimilistannlaekniResult;
    }

    [MessageContract(WrapperName = "saekjastoduumsoknarlinaResponse", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class saekjastoduumsoknarlinaResponse
    {
        /// <summary>
        /// This response carries a SaekjaStoduUmsoknarlinaType under saekjastoduumsoknarlinaResult.
        /// </summary>
        [MessageBodyMember(Namespace = "https://ws.sjukra.is/tlk", Order = 0)]
        public SaekjaStoduUmsoknarlinaType saekjastoduumsoknarlinaResult;
    }

    [MessageContract(WrapperName = "saekjaverdskraResponse", WrapperNamespace = "https://ws.sjukra.is/tlk", IsWrapped = true)]
    public partial class saekjaverdskraResponse
    {
        /// <summary>
        /// This response carries a SaekjaVerdskraType under saekjaverdskraResult.
        /// </summary>
        [MessageBodyMember(Namespace = "https://ws.sjukra.is/tlk", Order = 0)]
        public SaekjaVerdskraType saekjaverdskraResult;
    }

}
