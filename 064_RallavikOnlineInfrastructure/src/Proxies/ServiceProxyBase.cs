/*
 * Builds WCF REST channels for a contract at a fixed URI and reuses one channel factory while it
 * stays open. Each OpenClientConnection call creates a channel, makes an operation context scope
 * for it current and, when a token was given, adds a SharedAccessSignature Authorization header to
 * the outgoing request. The scope is kept in _Context for derived proxies.
 */
using System;
using System.Net;
using System.ServiceModel;
using System.ServiceModel.Web;

namespace Rallavik.Online.Infrastructure.Proxies
{
    public class ServiceProxyBase<TContract> : IDisposable
        where TContract : class
    {
        private readonly Uri _ServiceUri;
        private readonly string _SecurityToken;
        private WebChannelFactory<TContract> _Factory;
        protected OperationContextScope _Context;

        public ServiceProxyBase(Uri pServiceUri)
        {
            this._ServiceUri = pServiceUri;
        }

        public ServiceProxyBase(Uri pServiceUri, string pSecurityToken)
        {
            this._ServiceUri = pServiceUri;
            this._SecurityToken = pSecurityToken;
        }

        protected TContract OpenClientConnection()
        {
            // A factory in any state other than Opened, such as Faulted or Closed, is replaced
            // rather than reused.
            if (this._Factory == null ||
                this._Factory.State != CommunicationState.Opened)
            {
                this._Factory = new WebChannelFactory<TContract>(this._ServiceUri);
            }

            var channel = this._Factory.CreateChannel();
            // Creating the scope makes it current on this thread, so WebOperationContext.Current
            // below refers to this channel's request.
            this._Context = new OperationContextScope((IContextChannel)channel);

            // A null, empty or whitespace-only token sends no Authorization header.
            if (!String.IsNullOrWhiteSpace(this._SecurityToken))
            {
                var authHeaderStr = "SharedAccessSignature " + this._SecurityToken;
                if (System.ServiceModel.Web.WebOperationContext.Current != null)
                {
                    System.ServiceModel.Web.WebOperationContext.Current.OutgoingRequest.Headers.Add(HttpRequestHeader.Authorization, authHeaderStr);
                }
                
            }

            return channel;
        }

        public void Dispose()
        {
            this.Dispose(true);
        }

        ~ServiceProxyBase()
        {
            this.Dispose(false);
        }

        protected virtual void Dispose(bool disposing)
        {
        }
    }
}
