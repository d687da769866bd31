using System.Configuration;
using System.Diagnostics;
using System.Xml;
using System.Collections.Specialized;

using OPUS.General;

namespace OPUS.OPCP
{
    /// <summary>
    /// A provider class that establishes the provider attributes and encrypts and decrypts data using the
    /// application's cryptography helper; it is to be used as a section provider for configuration sections.
    /// </summary>
    class OpusProtectedConfigurationProvider :
        ProtectedConfigurationProvider
    {
         #region Constructor / Destructor
        /// <summary>
        /// Constructor
        /// </summary>
        public OpusProtectedConfigurationProvider()
        {
            Trace.WriteLine("OpusProtectedConfigurationProvider()");
            // A single helper instance serves every Encrypt and Decrypt call on this provider.
            _cryptography = new Cryptography();
            return;
        }
        #endregion

        #region Public Members
        string _name;

        /// <summary>
        /// Initializes the provider
        /// </summary>
        /// <param name="name">name of the provider from the configuration</param>
        /// <param name="configurationValues">remainder arguments</param>
        public override void Initialize(string name, NameValueCollection configurationValues)
        {
            Trace.WriteLine("OpusProtectedConfigurationProvider.Initialize()");

            // Only the name is kept; any other attributes given for the provider in the
            // configuration are ignored.
            _name = name;
            return;
        }

        /// <summary>
        /// Required Property for ProtectedConfigurationProvider
        /// </summary>
        public override string Name
        {
            get
            {
                return _name;
            }
        }

        /// <summary>
        /// Encrypts 
        /// </summary>
        /// <param name="node">the node to be encrypted</param>
        /// <returns>an EncryptedData element holding the encrypted node</returns>
        public override XmlNode Encrypt(XmlNode node)
        {
            Trace.WriteLine("OpusProtectedConfigurationProvider.Encrypt()");
            // Convert the node in to a string
            string encryptString = this.EncryptString(node.OuterXml);
            XmlDocument doc = new XmlDocument();
            // Whitespace is kept so that the section, once decrypted, matches the original XML
            // text as closely as possible.
            doc.PreserveWhitespace = true;
            // The cipher text is placed inside the element unescaped, so LoadXml only succeeds
            // when EncryptToString returns text with no markup characters such as '<' or '&'. The
            // base64 result described for EncryptString meets this.
            string xmlEncryptString = "<EncryptedData>" + encryptString + "</EncryptedData>";
            doc.LoadXml(xmlEncryptString);
            return doc.DocumentElement;
        }

        /// <summary>
        /// Decrpyts
        /// </summary>
        /// <param name="encryptedNode">the node holding the encrypted text</param>
        /// <returns>the decrypted node</returns>
        public override XmlNode Decrypt(XmlNode encryptedNode)
        {
            Trace.WriteLine("OpusProtectedConfigurationProvider.Decrypt()");
            
            // InnerText joins all text under the element, so the wrapper built by Encrypt yields
            // the cipher text back. Any markup the encrypted text was given is read as text, not
            // as elements.
            string xmlNodeToDecrypt = this.DecryptString(encryptedNode.InnerText);
            XmlDocument doc = new XmlDocument();
            doc.PreserveWhitespace = true;
            // The decrypted text must be a single well-formed element, since it is the OuterXml
            // that Encrypt stored; otherwise LoadXml throws and the section cannot be read.
            doc.LoadXml(xmlNodeToDecrypt);
            return doc.DocumentElement;
        }
        #endregion

        #region Private Memembers
        Cryptography _cryptography;

        #region Implementation of ProtectedConfigurationProvider
        /// <summary>
        /// Encrypts a clear string 
        /// </summary>
        /// <param name="encryptValue">the value to be encrypted</param>
        /// <returns>base64 encryped string</returns>
        public string EncryptString(string encryptValue)
        {
            return _cryptography.EncryptToString(encryptValue);
        }

        /// <summary>
        /// Decrypts an encrypted string
        /// </summary>
        /// <param name="encryptedValue">the value to be decrypted</param>
        /// <returns>the clear string</returns>
        public string DecryptString(string encryptedValue)
        {
            return _cryptography.DecryptToString(encryptedValue);
        }
        #endregion
        #endregion
    }
}
