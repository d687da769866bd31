/*
 * Signs and verifies XML digital signatures over a SOAP envelope. Each signature has one reference
 * to the whole document and one "cid:" reference per attachment stream. CreateSignature and
 * VerifySignature both put the attachment dictionary in the static
 * AttachmentRequestCreator.Attachments while signing or checking, and set it back to null in a
 * finally block. An instance holds a process-wide lock from construction until Dispose, so
 * handlers created in using blocks run one at a time and do not overwrite that shared slot.
 * CreateSignature returns only the serialized Signature element, which
 * CreateSignatureObjectFromStream can turn into the Kith Signature class.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Security.Cryptography;
using System.Security.Cryptography.Xml;
using System.Security.Cryptography.X509Certificates;
using System.Text.RegularExpressions;
using System.Xml;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    public class XmlDSigHandler : IDisposable
    {
        private static readonly object lockObject = new Object();

        #region IDisposable Members

        /// <summary>
        /// Blocks until no other thread holds the lock. Monitor is re-entrant, so the same thread
        /// can create a second instance without deadlocking, but must then dispose both.
        /// </summary>
        public XmlDSigHandler()
        {
            System.Threading.Monitor.Enter(lockObject);
        }

        /// <summary>
        /// Must run on the thread that constructed the instance, and exactly once per construction;
        /// otherwise Monitor.Exit throws SynchronizationLockException because the thread no longer
        /// owns the lock.
        /// </summary>
        public void Dispose()
        {
            System.Threading.Monitor.Exit(lockObject);
        }

        #endregion IDisposable Members

        public bool VerifySignature(Stream envelope, Dictionary<string, Stream> attachments, X509Certificate2 cert)
        {
            return VerifySignature(envelope, attachments, cert, true);
        }

        /// <summary>
        /// Checks if the given envelope is signed correctly
        /// </summary>
        /// <param name="envelope">Envelope to check</param>
        /// <param name="attachments">Attachments</param>
        /// <param name="cert">Signing certificate</param>
        /// <returns>true if signature check passed</returns>
        public bool VerifySignature(Stream envelope, Dictionary<string, Stream> attachments, X509Certificate2 cert, bool addSOAPNamespaceIfMissing)
        {
            try
            {
                // A null envelope yields false, while an envelope without a Signature element
                // throws; in both cases the finally block still clears the attachments.
                if (envelope == null)
                    return false;

                XmlDocument soap = new XmlDocument();
                // Whitespace is kept exactly as received, because the digest covers the document
                // text and any reformatting would change it; the stream is then read from its
                // start, so it must be seekable.
                soap.PreserveWhitespace = true;

                envelope.Position = 0;
                soap.Load(envelope);
                SignedXml signedXml = new SignedXml(soap);

                XmlNodeList nodeList = soap.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl);
                if (nodeList.Count == 0)
                    throw new Exception("Unable to get Signature element from the ebxml envelope.");

                // Only the first Signature element in document order is verified.
                XmlElement signatureNode = (XmlElement)nodeList[0];

                if (addSOAPNamespaceIfMissing)
                {
                    // Checking if the namespace exists in the xpath-transforms. If not - we need to add it.
                    // The reason for this is that the transformationalgorithm is correct from the senders end, and that the .NET-framework(.Net2 )transform-algorithm
                    // puts the namespace in the wrong node. to prevent the namespace from being put on the XPath-node, we have to add the namespace to the
                    // XPath node in a.Net2 environment.

                    XmlNodeList xpathList = signatureNode.GetElementsByTagName("XPath", SignedXml.XmlDsigNamespaceUrl);
                    foreach (XmlElement xpath in xpathList)
                    {
                        XmlAttributeCollection attributes = xpath.Attributes;

                        // Checking if the namespace-declaration exists on the xpath-node
                        bool namespaceExists = false;
                        foreach (XmlAttribute attr in attributes)
                        {
                            // A declaration counts whatever prefix it uses, as long as it is in
                            // the xmlns namespace and binds the SOAP envelope URI.
                            if (attr.NamespaceURI == "http://www.w3.org/2000/xmlns/" && attr.Value == "http://schemas.xmlsoap.org/soap/envelope/")
                            {
                                namespaceExists = true;
                                break;
                            }
                        }

                        if (!namespaceExists)
                        {
                            // Adding the namespace
                            String inText = xpath.InnerText;
                            // Captures the prefix used before ":actor=" in the XPath text; for the
                            // expression CreateSignature writes, "@SOAP:actor=" yields "SOAP".
                            Regex rg = new Regex(@"@(.*?):actor=");
                            Match match = rg.Match(inText);
                            if (match.Success)
                            {
                                String nsAlias = match.Groups[1].ToString();
                                if (nsAlias != "http://schemas.xmlsoap.org/soap/envelope/")
                                {
                                    // Declares that prefix on the XPath element itself, bound to
                                    // the SOAP envelope URI, so the prefix resolves when the
                                    // transform evaluates the expression.
                                    XmlAttribute newAttr = soap.CreateAttribute("xmlns:" + nsAlias);
                                    newAttr.Value = "http://schemas.xmlsoap.org/soap/envelope/";
                                    xpath.Attributes.Append(newAttr);
                                }
                            }
                        }
                    }
                }

                // load the Signature node in a SignedXml object
                signedXml.LoadXml(signatureNode);

                // The envelope must be signed as a whole document; any further references must point to attachments
                if (!ReferencesCoverEnvelope(signedXml))
                    return false;

                // Set only after the references pass; the finally block resets it to null whether
                // CheckSignature succeeds, fails or throws.
                AttachmentRequestCreator.Attachments = attachments;

                // With verifySignatureOnly true, only the signature value is checked against the
                // certificate's public key; the certificate itself is not validated.
                return signedXml.CheckSignature(cert, true);
            }
            finally
            {
                AttachmentRequestCreator.Attachments = null;
            }
        }

        /// <summary>
        /// Accepts the reference list only when at least one reference has the empty URI (the whole
        /// document) and every other URI starts with "cid:" in any letter case. For example {"",
        /// "cid:a1"} passes, {"cid:a1"} fails for lacking the document reference, and {"", "#body"}
        /// or a null URI fails at once.
        /// </summary>
        private static bool ReferencesCoverEnvelope(SignedXml signedXml)
        {
            bool documentReferenced = false;
            foreach (Reference reference in signedXml.SignedInfo.References)
            {
                if (reference.Uri == "")
                    documentReferenced = true;
                else if (reference.Uri == null || !reference.Uri.StartsWith("cid:", StringComparison.OrdinalIgnoreCase))
                    return false;
            }
            return documentReferenced;
        }

        /// <summary>
        /// Creates a signature for the given envelope
        /// </summary>
        /// <param name="envelope">filestream of envelope-xml-document</param>
        /// <param name="signingCert">Signing certificate containing private key</param>
        /// <returns></returns>
        public MemoryStream CreateSignature(Stream envelope, Dictionary<string, Stream> attachments, X509Certificate2 signingCert)
        {
            return CreateSignature(envelope, attachments, signingCert, true);
        }

        /// <summary>
        /// Creates a signature for the given envelope
        /// </summary>
        /// <param name="envelope">filestream of envelope-xml-document</param>
        /// <param name="signingCert">Signing certificate containing private key</param>
        /// <returns></returns>
        public MemoryStream CreateSignature(Stream envelope, Dictionary<string, Stream> attachments, X509Certificate2 signingCert, bool addXPathTransform)
        {
            // Unlike VerifySignature, a null envelope is an error here rather than a false result.
            if (envelope == null)
                throw new Exception("Unable to create signature. Envelope was null.");

            XmlDocument soap = new XmlDocument();
            soap.PreserveWhitespace = true;

            envelope.Position = 0;
            soap.Load(envelope);

            // The certificate must carry its private key; the key type decides the signature
            // method below.
            AsymmetricAlgorithm key = signingCert.PrivateKey;

            SignedXml signedXml = new SignedXml(soap);
            signedXml.SigningKey = key;

            signedXml.SignedInfo.CanonicalizationMethod = SignedXml.XmlDsigC14NTransformUrl;

            KeyInfo keyInfo = new KeyInfo();
            keyInfo.AddClause(new KeyInfoX509Data(signingCert));

            // A DSA key gets the DSA signature method; any other key is cast to RSA and signed
            // with RSA-SHA1. In both cases its public key value is added to KeyInfo beside the
            // certificate.
            if (key is DSA)
            {
                signedXml.SignedInfo.SignatureMethod = SignedXml.XmlDsigDSAUrl;
                keyInfo.AddClause(new DSAKeyValue((DSA)key));
            }
            else
            {
                signedXml.SignedInfo.SignatureMethod = SignedXml.XmlDsigRSASHA1Url;
                keyInfo.AddClause(new RSAKeyValue((RSA)key));
            }

            signedXml.Signature.KeyInfo = keyInfo;

            // The empty URI references the whole envelope, which ReferencesCoverEnvelope requires
            // on the receiving side.
            Reference reference = new Reference("");

            // Removes the Signature element itself from the digested content, so the signature can
            // later sit inside the envelope it signs.
            XmlDsigEnvelopedSignatureTransform envelope2 = new XmlDsigEnvelopedSignatureTransform();
            reference.AddTransform(envelope2);

            if (addXPathTransform)
            {
                XmlDsigXPathTransform xpath2 = new XmlDsigXPathTransform();
                XmlDocument xpathDoc = new XmlDocument();
                XmlElement xpathElem = xpathDoc.CreateElement("XPath");
                // Binds the SOAP prefix on the XPath element, because the expression below refers
                // to @SOAP:actor.
                XmlAttribute namespaceSOAP = xpathDoc.CreateAttribute("xmlns:SOAP");
                namespaceSOAP.Value = "http://schemas.xmlsoap.org/soap/envelope/";
                xpathElem.SetAttributeNode(namespaceSOAP);

                // Excludes from the digest every node that carries a SOAP:actor attribute equal to
                // either of the two next-hop actor URIs, or lies inside an element that does.
                xpathElem.InnerText = "not (ancestor-or-self::node()[@SOAP:actor=\"urn:oasis:names:tc:ebxml-msg:actor:nextMSH\"] | ancestor-or-self::node()[@SOAP:actor=\"http://schemas.xmlsoap.org/soap/actor/next\"] )";

                // LoadInnerXml takes a node list; selecting "." gives a list holding just the
                // XPath element.
                xpath2.LoadInnerXml(xpathElem.SelectNodes("."));

                reference.AddTransform(xpath2);
            }

            XmlDsigC14NTransform c14n2 = new XmlDsigC14NTransform();
            reference.AddTransform(c14n2);

            reference.DigestMethod = SignedXml.XmlDsigSHA1Url;
            signedXml.AddReference(reference);

            // Attachements
            try
            {
                if (attachments != null)
                {
                    AttachmentRequestCreator.Attachments = attachments;
                    foreach (KeyValuePair<string, Stream> pair in attachments)
                    {
                        pair.Value.Position = 0;
                        Reference attachemntReference = new Reference();
                        attachemntReference.DigestMethod = SignedXml.XmlDsigSHA1Url;
                        // The key becomes the content id, so the URI has the "cid:" form that
                        // ReferencesCoverEnvelope accepts; with null attachments only the envelope
                        // reference is signed.
                        attachemntReference.Uri = "cid:" + pair.Key;
                        signedXml.AddReference(attachemntReference);
                    }
                }
                // Computed inside the try, so the attachment slot is cleared even when signing
                // throws.
                signedXml.ComputeSignature();
            }
            finally
            {
                AttachmentRequestCreator.Attachments = null;
            }

            // Only the Signature element is returned; it is not inserted into the envelope, which
            // stays unchanged.
            XmlElement signature = signedXml.GetXml();

            MemoryStream ms = new MemoryStream();

            XmlWriterSettings xws = new XmlWriterSettings();
            xws.Encoding = System.Text.Encoding.UTF8;

            // Disposing the writer flushes it into the memory stream; by default XmlWriter leaves
            // the underlying stream open.
            using (XmlWriter writer = XmlWriter.Create(ms, xws))
            {
                signature.WriteTo(writer);
            }
            ms.Position = 0;

            return ms;
        }

        /// <summary>
        /// Creates a signature-object from a stream holding a signature element
        /// </summary>
        /// <param name="s">Stream containing the signature element</param>
        /// <returns>Deserialized Signature-object instance</returns>
        public static Messages.Kith.XmlClasses.Signature CreateSignatureObjectFromStream(Stream s)
        {
            s.Position = 0;

            using (XmlReader reader = XmlReader.Create(s))
            {
                XmlSerializer serializer = new XmlSerializer(typeof(Messages.Kith.XmlClasses.Signature));

                var signature = (Messages.Kith.XmlClasses.Signature)serializer.Deserialize(reader);
                // Rewound again so the caller can read the same stream from its start after
                // deserialization.
                s.Position = 0;

                return signature;
            }
        }
    }
}
