// IApplicationInterface: the client API that ApplicationInterface implements (its public members).
namespace Galbemex.Samhandling.KomClient.ClientCore
{
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;

    public interface IApplicationInterface
    {
        /// <summary>
        /// The recipient is named three ways (id, id type and name) and comes with a conversation
        /// id and the IMessage to send.
        /// </summary>
        void SendMessage(string recipientId, string recipientIdType, string recipientName, string conversationId, IMessage message);
        bool TestConnection();
        /// <summary>
        /// Takes the server address, its credentials and a timeout in milliseconds, plus a useProxy
        /// flag with the proxy's host, port and credentials, all in one call.
        /// </summary>
        void SetServerURL(string host, int port, string username, string password, int timeoutMilliseconds, bool useProxy, string proxyHost, int proxyPort, string proxyUsername, string proxyPassword);
        int GetClientVersion();
        int GetServerVersion();
    }
}
