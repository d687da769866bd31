// IRemoteServer: the messaging-server client that RemoteServer implements (ApplicationInterface and 062's
// GalbemexHelper set it up and call it through this interface).
namespace Galbemex.Samhandling.KomClient.ClientCore
{
    using System.Net;
    using Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink;

    public interface IRemoteServer
    {
        string Url { get; set; }
        int Timeout { get; set; }
        ICredentials Credentials { get; set; }
        IWebProxy Proxy { get; set; }

        int[] ListMessages();
        ExternalClientMessage GetMessage(int messageId, bool messageIdSpecified);
        void AcceptMessage(int messageId, bool messageIdSpecified);
        void SendMessage(ExternalClientIdent[] recipientIds, ExternalClientMessage message);
        void RejectMessage(int messageId, bool messageIdSpecified, string reason);
        int GetServerVersion();
    }
}
