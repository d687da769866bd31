/*
 * Carries one message exchanged with an external client as a data contract: sender name and
 * identifiers, receiver name, message type, conversation id and payload.
 */
namespace Galbemex.Samhandling.Link.BusinessDefines
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract(Namespace = "http://www.galbemex.net/samhandling/externalclient/")]
    public class ExternalClientMessage
    {
        [DataMember]
        public string SenderName { get; set; }

        [DataMember]
        public List<ExternalClientIdent> SenderIdents { get; set; }

        [DataMember]
        public string ReceiverName { get; set; }
        
        [DataMember]
        public string MessageType { get; set; }

        /// <summary>
        /// Holds the payload as Base64 text so that it fits a string data member.
        /// </summary>
        [DataMember]
        public string MessageBase64 { get; set; }

        [DataMember]
        public string ConversationId { get; set; }
    }
}
