/*
 * Wraps a remote messaging service behind a small client API. A caller either injects a ready
 * IRemoteServer or supplies settings through the constructor or SetServerURL. Each service call
 * first goes through BeginCall, which builds the remote proxy from those settings on first use.
 * SendMessage serializes an IMessage, Base64-encodes it and sends it to one recipient, while
 * TestConnection and GetServerVersion reuse the same proxy.
 */
namespace Galbemex.Samhandling.KomClient.ClientCore {
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools;
    using Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink;
    using System;
    using System.Net;
    using System.IO;
    using System.Xml.Serialization;

    public class ApplicationInterface : IApplicationInterface
    {
        ClientConfiguration _config;
        IRemoteServer _remoteServer;

        public ApplicationInterface()
        {
        }

        public ApplicationInterface(ClientConfiguration config)
        {
            _config = config;
        }

        public ApplicationInterface(IRemoteServer remoteServer)
        {
            _remoteServer = remoteServer;
        }

        /// <summary>
        /// Builds the proxy only when none exists. With neither an injected server nor a
        /// configuration, every service call fails here with a message pointing to SetServerURL.
        /// </summary>
        private void BeginCall()
        {
            if (_remoteServer == null)
            {
                if (_config == null)
                {
                    throw new Exception("Unable to call service. Please specify the location of the messaging service by calling the SetServerURL() method.");
                }

                if (_remoteServer == null)
                {
                    RegisterRemoteServer();
                }
            }
        }

        public void SendMessage(string recipientId, string recipientIdType, string recipientName, string conversationId, IMessage message)
        {
            BeginCall();

            if (message == null)
            {
                throw new NullReferenceException("IMessage message was NULL");
            }

            string messageTypeMessageSpec = message.MessageType.ToString(); //Navn på meldingstypen slik den blir listest på serveren. MessageType må ikke forveksles med xmlns namespace!

            // Complete messages replace the type name with their external type id, so the server
            // receives that id instead of the MessageType value.
            if (message is ICompleteMessage)
            {
                messageTypeMessageSpec = ((ICompleteMessage)message).ExternalMessageTypeId;
            }


            MemoryStream ms = message.SerializeMessage();

            // Rewinds to the start so the copy covers the whole stream, whatever position
            // serialization left behind.
            ms.Seek(0, System.IO.SeekOrigin.Begin);
            byte[] messageAsByteArray = new byte[ms.Length];
            ms.Read(messageAsByteArray, 0, (int)ms.Length);

            // The service takes an array of recipient idents, but this method always sends exactly
            // one.
            GalbemexLink.ExternalClientIdent[] idents = new GalbemexLink.ExternalClientIdent[1];
            GalbemexLink.ExternalClientIdent ident = new GalbemexLink.ExternalClientIdent();
            ident.Ident = recipientId;
            ident.TypeId = recipientIdType;
            idents[0] = ident;

            GalbemexLink.ExternalClientMessage messageObject = new GalbemexLink.ExternalClientMessage();
            messageObject.ReceiverName = recipientName;
            messageObject.ConversationId = conversationId;
            messageObject.MessageType = messageTypeMessageSpec;
            messageObject.MessageBase64 = Convert.ToBase64String(messageAsByteArray);

            _remoteServer.SendMessage(idents, messageObject);
        }



        public bool TestConnection()
        {
            BeginCall();

            try
            {
                // Listing messages serves as the probe. Any exception it raises yields false, but
                // BeginCall sits outside the try, so a missing configuration still throws.
                _remoteServer.ListMessages();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public void SetServerURL(string host, int port, string username, string password, int timeoutMilliseconds, bool useProxy, string proxyHost, int proxyPort, string proxyUsername, string proxyPassword)
        {
            _config = new ClientConfiguration();
            _config.Host = host;
            _config.Port = port;
            _config.Username = username;
            _config.Password = password;
            // Timeout is stored as text, and RegisterRemoteServer parses it back to milliseconds.
            _config.Timeout = timeoutMilliseconds.ToString();
            _config.UseProxy = useProxy;
            _config.ProxyHost = proxyHost;
            _config.ProxyPort = proxyPort;
            _config.ProxyUsername = proxyUsername;
            _config.ProxyPassword = proxyPassword;
            // Clearing the proxy makes the next BeginCall rebuild it from this configuration,
            // replacing even an injected server.
            _remoteServer = null;
        }

        public int GetClientVersion()
        {
            return MessageToolsVersionHelper.GetBuildTime();
        }

        public int GetServerVersion()
        {
            BeginCall();
            return _remoteServer.GetServerVersion();
        }

        private void RegisterRemoteServer()
        {
            // 10000 ms applies only when Timeout is null. A non-numeric string makes int.Parse
            // throw.
            int timeout = 10000;

            if (_config.Timeout != null)
            {
                timeout = int.Parse(_config.Timeout);
            }

            string httpUrl = "http://" + _config.Host + ":" + _config.Port + "/";

            _remoteServer = new RemoteServer();
            _remoteServer.Timeout = timeout;
            _remoteServer.Url = httpUrl;

            // Credentials are attached only when both username and password are non-empty. The
            // proxy below follows the same rule.
            if (!string.IsNullOrEmpty(_config.Username) && !string.IsNullOrEmpty(_config.Password))
            {
                _remoteServer.Credentials = new NetworkCredential(_config.Username, _config.Password);
            }

            if (_config.UseProxy)
            {
                var webProxy = new WebProxy();
                webProxy.Address = new Uri(String.Format("http://{0}:{1}/", _config.ProxyHost, _config.ProxyPort));
                webProxy.BypassProxyOnLocal = false;
                if (!string.IsNullOrEmpty(_config.ProxyUsername) && !string.IsNullOrEmpty(_config.ProxyPassword))
                {
                    webProxy.Credentials = new NetworkCredential(_config.ProxyUsername, _config.ProxyPassword);
                }
                _remoteServer.Proxy = webProxy;
            }
        }
    }
}
