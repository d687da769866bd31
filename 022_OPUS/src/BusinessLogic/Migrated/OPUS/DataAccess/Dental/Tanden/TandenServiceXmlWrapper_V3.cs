/*
 * Subclasses the TandenV3 service client so the XML of each outgoing SOAP message can be read back
 * after a call. GetWriterForMessage wraps the base writer in an XmlWriterSniffer and keeps it in a
 * field, and Xml reads from that field. GetWebResponse turns RequireMtom off once a reply arrives
 * as text/xml, which changes how later calls on the same instance are sent.
 */
using System;
using System.Xml;
using System.Net;
using System.Web.Services.Protocols;
using System.Xml.XPath;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.DataAccess.Dental.TandenV4;


namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden {
    /// <summary>
    /// The same XML-capturing wrapper as V7, over the V3 service.
    /// </summary>
    public class TandenServiceXmlWrapper_V3 : global::OPUS.DataAccess.Dental.TandenV3.TandenService {
        /// <summary>
        /// The url and timeout pass straight to the V3 client, and nothing is sent until a service
        /// method is called.
        /// </summary>
        public TandenServiceXmlWrapper_V3(string url, int timeout)
            : base(url, timeout) {
        }

        XmlWriterSniffer writer;

        protected override XmlWriter GetWriterForMessage(SoapClientMessage message, int bufferSize) {
            // The sniffer is replaced on every message, so only the most recent request's XML
            // remains reachable.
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
        /// The check runs after the reply has been received, so only requests sent later by this
        /// instance go without MTOM.
        /// </summary>
        protected override System.Net.WebResponse GetWebResponse(System.Net.WebRequest request) {
            System.Net.WebResponse response = base.GetWebResponse(request);
            // The same MTOM fallback as in the V7 wrapper.
            if (response.Headers[HttpResponseHeader.ContentType].ToLower().StartsWith("text/xml"))
                base.RequireMtom = false;
            return response;
        }

        protected override WebRequest GetWebRequest(Uri uri) {
            WebRequest request = base.GetWebRequest(uri);
            return request;
        }

        /// <summary>
        /// Invokes HelloWorld with no arguments and casts the first element of the result array to
        /// string.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/tandenWS/HelloWorld", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        internal string HelloWorld() {
            return ((string)(this.Invoke("HelloWorld", new object[0])[0]));
        }


    }

}
