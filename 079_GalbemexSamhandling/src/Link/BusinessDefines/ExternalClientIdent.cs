/*
 * Carries one identifier of an external client, an Ident value paired with its TypeId, as a
 * serializable data contract.
 */
namespace Galbemex.Samhandling.Link.BusinessDefines
{
    using System.Runtime.Serialization;

    [DataContract(Namespace = "http://www.galbemex.net/samhandling/externalclient/")]
    public class ExternalClientIdent
    {
        [DataMember]
        public string Ident { get; set; }
        
        [DataMember]
        public string TypeId { get; set; }
    }
}
