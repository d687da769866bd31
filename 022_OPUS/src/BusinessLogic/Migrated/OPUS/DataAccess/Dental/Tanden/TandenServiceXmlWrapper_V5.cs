/*
 * Wraps the TandenService SOAP client from the TandenV5 namespace. The base class asks
 * GetWriterForMessage for a writer for each outgoing message, and this class passes back an
 * XmlWriterSniffer built around the base writer, so the Xml property can be read once the call has
 * returned. GetWebResponse turns off the MTOM requirement when the response is plain text/xml.
 */
using OPUS.DataAccess.Dental.TandenV5;
using System;
using System.Net;
using System.Web.Services.Protocols;
using System.Xml;
using System.Web.Services.Description;

namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden
{
    public class TandenServiceXmlWrapper_V5 : TandenService
    {
        /// <summary>
        /// This stays null until the first message is written. It is replaced on every call and
        /// never cleared, so Xml only reflects the most recent message.
        /// </summary>
        private XmlWriterSniffer writer;


        public TandenServiceXmlWrapper_V5(string url, int timeout)
            : base(url, timeout)
        {
        }
		
        protected override System.Xml.XmlWriter GetWriterForMessage(System.Web.Services.Protocols.SoapClientMessage message, int bufferSize)
        {
            writer = new XmlWriterSniffer(base.GetWriterForMessage(message, bufferSize));
            return writer;
        }

        public string Xml
        {
            get
            {
                return writer != null ? writer.Xml : null;
            }
        }

        protected override System.Net.WebResponse GetWebResponse(System.Net.WebRequest request)
        {
            System.Net.WebResponse response = base.GetWebResponse(request);

            // Lower-casing first makes the match case-insensitive, so "Text/XML; charset=utf-8"
            // also matches. Once cleared, RequireMtom stays false for later calls on this
            // instance.
            if (response.Headers[System.Net.HttpResponseHeader.ContentType].ToLower().StartsWith("text/xml"))
            {
                this.RequireMtom = false;
            }

            return response;
        }

        protected override WebRequest GetWebRequest(Uri uri)
        {
            return base.GetWebRequest(uri);
        }

        #region Web Services Implemetation

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/tandenWS/HelloWorld", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        internal string HelloWorld()
        {
            // No arguments are sent, and the first returned value is cast to string.
            object[] results = base.Invoke("HelloWorld", new object[0]);
            return ((string)(results[0]));
        }

        #endregion
    }
}
