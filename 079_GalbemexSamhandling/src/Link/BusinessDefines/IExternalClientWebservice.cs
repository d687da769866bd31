/*
 * Defines the external-client web service contract, in which messages are keyed by int ids, unlike
 * the string ids of the adapter interface, plus operations for the server version and the message
 * service URL.
 */
using System.Collections.Generic;
using System.ServiceModel;

namespace Galbemex.Samhandling.Link.BusinessDefines
{
    [ServiceContract(Namespace = "http://www.galbemex.net/samhandling/externalclient/", Name = "externalclient")]
    public interface IExternalClientWebservice
    {
        [OperationContract]
        List<int> ListMessages();

        [OperationContract]
        ExternalClientMessage GetMessage(int messageId);

        [OperationContract]
        void AcceptMessage(int messageId);

        /// <summary>
        /// Recipient identifiers travel beside the message, since the message itself holds only a
        /// receiver name.
        /// </summary>
        [OperationContract]
        void SendMessage(List<ExternalClientIdent> recipientIds, ExternalClientMessage message);

        [OperationContract]
        void RejectMessage(int messageId, string reason);

        [OperationContract]
        int GetServerVersion();

        [OperationContract]
        void UpdateOpusMessageServiceUrl(string url);
    }
}
