namespace Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="BasicHttpBinding_externalclient", Namespace="http://tempuri.org/")]
    public class RemoteServer : System.Web.Services.Protocols.SoapHttpClientProtocol, IRemoteServer {
        
        private System.Threading.SendOrPostCallback ListMessagesOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetMessageOperationCompleted;
        
        private System.Threading.SendOrPostCallback AcceptMessageOperationCompleted;
        
        private System.Threading.SendOrPostCallback SendMessageOperationCompleted;
        
        private System.Threading.SendOrPostCallback RejectMessageOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetServerVersionOperationCompleted;
        
        private bool useDefaultCredentialsSetExplicitly;
        
        public int GetServerVersion() {
            bool GetServerVersionResultSpecified;
            int getServerVersionResult;
            GetServerVersion(out getServerVersionResult, out GetServerVersionResultSpecified);
            return (GetServerVersionResultSpecified ? getServerVersionResult : 0);
        }
        
        /// <remarks/>
        public RemoteServer() {
            this.Url = global::Galbemex.Samhandling.KomClient.ClientCore.Properties.Settings.Default.eSamClientCore_GalbemexLink_RemoteServer;
            if ((this.IsLocalFileSystemWebService(this.Url) == true)) {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public new string Url {
            get {
                return base.Url;
            }
            set {
                if ((((this.IsLocalFileSystemWebService(base.Url) == true) 
                            && (this.useDefaultCredentialsSetExplicitly == false)) 
                            && (this.IsLocalFileSystemWebService(value) == false))) {
                    base.UseDefaultCredentials = false;
                }
                base.Url = value;
            }
        }
        
        public new bool UseDefaultCredentials {
            get {
                return base.UseDefaultCredentials;
            }
            set {
                base.UseDefaultCredentials = value;
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        /// <remarks/>
        public event ListMessagesCompletedEventHandler ListMessagesCompleted;
        
        /// <remarks/>
        public event GetMessageCompletedEventHandler GetMessageCompleted;
        
        /// <remarks/>
        public event AcceptMessageCompletedEventHandler AcceptMessageCompleted;
        
        /// <remarks/>
        public event SendMessageCompletedEventHandler SendMessageCompleted;
        
        /// <remarks/>
        public event RejectMessageCompletedEventHandler RejectMessageCompleted;
        
        /// <remarks/>
        public event GetServerVersionCompletedEventHandler GetServerVersionCompleted;
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galbemex.net/samhandling/externalclient/externalclient/ListMessages", RequestNamespace="http://www.galbemex.net/samhandling/externalclient/", ResponseNamespace="http://www.galbemex.net/samhandling/externalclient/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlArrayAttribute(IsNullable=true)]
        [return: System.Xml.Serialization.XmlArrayItemAttribute(Namespace="http://schemas.microsoft.com/2003/10/Serialization/Arrays", IsNullable=false)]
        public int[] ListMessages() {
            object[] results = this.Invoke("ListMessages", new object[0]);
            return ((int[])(results[0]));
        }
        
        /// <remarks/>
        public void ListMessagesAsync() {
            this.ListMessagesAsync(null);
        }
        
        /// <remarks/>
        public void ListMessagesAsync(object userState) {
            if ((this.ListMessagesOperationCompleted == null)) {
                this.ListMessagesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnListMessagesOperationCompleted);
            }
            this.InvokeAsync("ListMessages", new object[0], this.ListMessagesOperationCompleted, userState);
        }
        
        private void OnListMessagesOperationCompleted(object arg) {
            if ((this.ListMessagesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs args = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ListMessagesCompleted(this, new ListMessagesCompletedEventArgs(args.Results, args.Error, args.Cancelled, args.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galbemex.net/samhandling/externalclient/externalclient/GetMessage", RequestNamespace="http://www.galbemex.net/samhandling/externalclient/", ResponseNamespace="http://www.galbemex.net/samhandling/externalclient/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElementAttribute(IsNullable=true)]
        public ExternalClientMessage GetMessage(int messageId, [System.Xml.Serialization.XmlIgnoreAttribute()] bool messageIdSpecified) {
            object[] results = this.Invoke("GetMessage", new object[] {
                        messageId,
                        messageIdSpecified});
            return ((ExternalClientMessage)(results[0]));
        }
        
        /// <remarks/>
        public void GetMessageAsync(int messageId, bool messageIdSpecified) {
            this.GetMessageAsync(messageId, messageIdSpecified, null);
        }
        
        /// <remarks/>
        public void GetMessageAsync(int messageId, bool messageIdSpecified, object userState) {
            if ((this.GetMessageOperationCompleted == null)) {
                this.GetMessageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetMessageOperationCompleted);
            }
            this.InvokeAsync("GetMessage", new object[] {
                        messageId,
                        messageIdSpecified}, this.GetMessageOperationCompleted, userState);
        }
        
        private void OnGetMessageOperationCompleted(object arg) {
            if ((this.GetMessageCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs args = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetMessageCompleted(this, new GetMessageCompletedEventArgs(args.Results, args.Error, args.Cancelled, args.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galbemex.net/samhandling/externalclient/externalclient/AcceptMessage", RequestNamespace="http://www.galbemex.net/samhandling/externalclient/", ResponseNamespace="http://www.galbemex.net/samhandling/externalclient/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void AcceptMessage(int messageId, [System.Xml.Serialization.XmlIgnoreAttribute()] bool messageIdSpecified) {
            this.Invoke("AcceptMessage", new object[] {
                        messageId,
                        messageIdSpecified});
        }
        
        /// <remarks/>
        public void AcceptMessageAsync(int messageId, bool messageIdSpecified) {
            this.AcceptMessageAsync(messageId, messageIdSpecified, null);
        }
        
        /// <remarks/>
        public void AcceptMessageAsync(int messageId, bool messageIdSpecified, object userState) {
            if ((this.AcceptMessageOperationCompleted == null)) {
                this.AcceptMessageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnAcceptMessageOperationCompleted);
            }
            this.InvokeAsync("AcceptMessage", new object[] {
                        messageId,
                        messageIdSpecified}, this.AcceptMessageOperationCompleted, userState);
        }
        
        private void OnAcceptMessageOperationCompleted(object arg) {
            if ((this.AcceptMessageCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs args = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.AcceptMessageCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(args.Error, args.Cancelled, args.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galbemex.net/samhandling/externalclient/externalclient/SendMessage", RequestNamespace="http://www.galbemex.net/samhandling/externalclient/", ResponseNamespace="http://www.galbemex.net/samhandling/externalclient/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void SendMessage([System.Xml.Serialization.XmlArrayAttribute(IsNullable=true)] ExternalClientIdent[] recipientIds, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] ExternalClientMessage message) {
            this.Invoke("SendMessage", new object[] {
                        recipientIds,
                        message});
        }
        
        /// <remarks/>
        public void SendMessageAsync(ExternalClientIdent[] recipientIds, ExternalClientMessage message) {
            this.SendMessageAsync(recipientIds, message, null);
        }
        
        /// <remarks/>
        public void SendMessageAsync(ExternalClientIdent[] recipientIds, ExternalClientMessage message, object userState) {
            if ((this.SendMessageOperationCompleted == null)) {
                this.SendMessageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnSendMessageOperationCompleted);
            }
            this.InvokeAsync("SendMessage", new object[] {
                        recipientIds,
                        message}, this.SendMessageOperationCompleted, userState);
        }
        
        private void OnSendMessageOperationCompleted(object arg) {
            if ((this.SendMessageCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs args = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.SendMessageCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(args.Error, args.Cancelled, args.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galbemex.net/samhandling/externalclient/externalclient/RejectMessage", RequestNamespace="http://www.galbemex.net/samhandling/externalclient/", ResponseNamespace="http://www.galbemex.net/samhandling/externalclient/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void RejectMessage(int messageId, [System.Xml.Serialization.XmlIgnoreAttribute()] bool messageIdSpecified, [System.Xml.Serialization.XmlElementAttribute(IsNullable=true)] string reason) {
            this.Invoke("RejectMessage", new object[] {
                        messageId,
                        messageIdSpecified,
                        reason});
        }
        
        /// <remarks/>
        public void RejectMessageAsync(int messageId, bool messageIdSpecified, string reason) {
            this.RejectMessageAsync(messageId, messageIdSpecified, reason, null);
        }
        
        /// <remarks/>
        public void RejectMessageAsync(int messageId, bool messageIdSpecified, string reason, object userState) {
            if ((this.RejectMessageOperationCompleted == null)) {
                this.RejectMessageOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRejectMessageOperationCompleted);
            }
            this.InvokeAsync("RejectMessage", new object[] {
                        messageId,
                        messageIdSpecified,
                        reason}, this.RejectMessageOperationCompleted, userState);
        }
        
        private void OnRejectMessageOperationCompleted(object arg) {
            if ((this.RejectMessageCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs args = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RejectMessageCompleted(this, new System.ComponentModel.AsyncCompletedEventArgs(args.Error, args.Cancelled, args.UserState));
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.galbemex.net/samhandling/externalclient/externalclient/GetServerVersion", RequestNamespace="http://www.galbemex.net/samhandling/externalclient/", ResponseNamespace="http://www.galbemex.net/samhandling/externalclient/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void GetServerVersion(out int GetServerVersionResult, [System.Xml.Serialization.XmlIgnoreAttribute()] out bool GetServerVersionResultSpecified) {
            object[] results = this.Invoke("GetServerVersion", new object[0]);
            GetServerVersionResult = ((int)(results[0]));
            GetServerVersionResultSpecified = ((bool)(results[1]));
        }
        
        /// <remarks/>
        public void GetServerVersionAsync() {
            this.GetServerVersionAsync(null);
        }
        
        /// <remarks/>
        public void GetServerVersionAsync(object userState) {
            if ((this.GetServerVersionOperationCompleted == null)) {
                this.GetServerVersionOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetServerVersionOperationCompleted);
            }
            this.InvokeAsync("GetServerVersion", new object[0], this.GetServerVersionOperationCompleted, userState);
        }
        
        private void OnGetServerVersionOperationCompleted(object arg) {
            if ((this.GetServerVersionCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs args = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetServerVersionCompleted(this, new GetServerVersionCompletedEventArgs(args.Results, args.Error, args.Cancelled, args.UserState));
            }
        }
        
        /// <remarks/>
        public new void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
        
        private bool IsLocalFileSystemWebService(string url) {
            if (((url == null) 
                        || (url == string.Empty))) {
                return false;
            }
            System.Uri wsUri = new System.Uri(url);
            if (((wsUri.Port >= 1024) 
                        && (string.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) == 0))) {
                return true;
            }
            return false;
        }

		int IRemoteServer.Timeout {
			get {
				return this.Timeout;
			}
			set {
				this.Timeout = value;
			}
		}

		System.Net.ICredentials IRemoteServer.Credentials {
			get {
				return this.Credentials;
			}
			set {
				this.Credentials = value;
			}
		}

		System.Net.IWebProxy IRemoteServer.Proxy {
			get {
				return this.Proxy;
			}
			set {
				this.Proxy = value;
			}
		}
	}
}
