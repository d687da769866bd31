// Personal (smart-card) signature of a whole message, called by MsgHeadHandler.Sign; hands on to XmlDSigHandler.
using System.IO;
using System.Security.Cryptography.X509Certificates;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    public static class XmlDSigPersonalSignature
    {
        /// <summary>
        /// Signs the whole message (enveloped signature, no ebXML XPath transform) and returns the
        /// Signature element as an object to put into the message.
        /// </summary>
        public static Messages.Kith.XmlClasses.Signature CreateSignature(Stream message, X509Certificate2 signingCert)
        {
            using (var dsig = new XmlDSigHandler())
            {
                MemoryStream signature = dsig.CreateSignature(message, null, signingCert, false);
                return XmlDSigHandler.CreateSignatureObjectFromStream(signature);
            }
        }
    }
}
