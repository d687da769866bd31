// The XML wrappers of the TandenV7 and V8 clients.
using System;
using System.Xml;
using System.Net;
using System.Web.Services.Protocols;
using System.Xml.XPath;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.DataAccess.Dental.TandenV4;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.DataAccess.Dental.TandenV8;


namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden {
    /// <summary>
    /// Overrides an existing class by subclassing
    /// It wraps a class that stores the last sent XML from that custom class
    /// </summary>
    public class TandenServiceXmlWrapper_V7 : global::OPUS.DataAccess.Dental.TandenV7.TandenService {
        /// <summary>
        /// Passes the service address and the timeout straight to the generated TandenV7 client.
        /// </summary>
        public TandenServiceXmlWrapper_V7(string url, int timeout)
            : base(url, timeout) {
        }

        /// <summary>
        /// The writer of the latest outgoing message; each call replaces it, so Xml shows only the
        /// most recent request made on this instance.
        /// </summary>
        XmlWriterSniffer writer;

        /// <summary>
        /// Wraps the base writer for each outgoing SOAP message and keeps the wrapper, so its Xml
        /// can still be read after the call has returned.
        /// </summary>
        protected override XmlWriter GetWriterForMessage(SoapClientMessage message, int bufferSize) {
            this.writer = new XmlWriterSniffer(base.GetWriterForMessage(message, bufferSize));
            return this.writer;
        }

        /// <summary>
        /// The Xml held by the latest message's writer, or null if no request has been sent on this
        /// instance yet.
        /// </summary>
        public string Xml {
            get {
                if (this.writer != null)
                    return this.writer.Xml;
                else
                    return null;
            }
        }

        /// <summary>
        /// When the answer's Content-Type begins with text/xml (compared in lower case, so TEXT/XML
        /// also matches), the base's RequireMtom is switched off, and it stays off for this
        /// client's later calls.
        /// </summary>
        protected override System.Net.WebResponse GetWebResponse(System.Net.WebRequest request) {
            System.Net.WebResponse response = base.GetWebResponse(request);
            if (response.Headers[HttpResponseHeader.ContentType].ToLower().StartsWith("text/xml"))
                base.RequireMtom = false;
            return response;
        }

        /// <summary>
        /// Returns the base's request unchanged.
        /// </summary>
        protected override WebRequest GetWebRequest(Uri uri) {
            WebRequest request = base.GetWebRequest(uri);
            return request;
        }

        /// <summary>
        /// A bare, literal document call of the HelloWorld operation with no arguments; the first
        /// returned value is cast to string.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/tandenWS/HelloWorld", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        internal string HelloWorld() {
            return ((string)(this.Invoke("HelloWorld", new object[0])[0]));
        }


    }
    /// <summary>
    /// Mirrors the V7 wrapper member for member, over the generated TandenV8 client.
    /// </summary>
    public class TandenServiceXmlWrapper_V8 : global::OPUS.DataAccess.Dental.TandenV8.TandenService {
        public TandenServiceXmlWrapper_V8(string url, int timeout)
            : base(url, timeout) {
        }

        XmlWriterSniffer writer;

        /// <summary>
        /// As in V7, each message replaces the kept wrapper.
        /// </summary>
        protected override XmlWriter GetWriterForMessage(SoapClientMessage message, int bufferSize) {
            this.writer = new XmlWriterSniffer(base.GetWriterForMessage(message, bufferSize));
            return this.writer;
        }

        public string Xml {
            get {
                if (this.writer != null)
                    return this.writer.Xml;
                else
                    return null;
            }
        }

        /// <summary>
        /// As in V7, a text/xml answer turns RequireMtom off for this client's later calls.
        /// </summary>
        protected override System.Net.WebResponse GetWebResponse(System.Net.WebRequest request) {
            System.Net.WebResponse response = base.GetWebResponse(request);
            if (response.Headers[HttpResponseHeader.ContentType].ToLower().StartsWith("text/xml"))
                base.RequireMtom = false;
            return response;
        }

        protected override WebRequest GetWebRequest(Uri uri) {
            WebRequest request = base.GetWebRequest(uri);
            return request;
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/tandenWS/HelloWorld", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        internal string HelloWorld() {
            return ((string)(this.Invoke("HelloWorld", new object[0])[0]));
        }


    }


}
