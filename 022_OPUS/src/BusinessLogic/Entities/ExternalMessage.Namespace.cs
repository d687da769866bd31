// For the message service's TargetSystemController, which routes by the names it switches on: the kind of an incoming
// KITH message, read from the namespace of its root element as 037's MessageSerializer.AutoDetectMessageType does it
// ("the namespace of the message"), a MsgHead envelope by its first payload. The other version's detection
// (ExternalMessage.MessageType.Competing.cs, through 037's MessageSerializer) competes with it and stays out.
using System;
using System.Linq;
using System.Xml.Linq;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Entities
{
    public partial class ExternalMessage
    {
        /// <summary>
        /// The kind of this message, detected from XmlMessage.
        /// </summary>
        public ExternalMessageTypesEnum GetMessageType()
        {
            return GetMessageTypeFromXml(this.XmlMessage);
        }

        /// <summary>
        /// The kind of a KITH message from the namespace of its root element; a MsgHead envelope gives the kind of its
        /// first payload. A message of no known kind throws.
        /// </summary>
        public static ExternalMessageTypesEnum GetMessageTypeFromXml(string xmlMessage)
        {
            if (string.IsNullOrEmpty(xmlMessage))
                throw new ArgumentNullException("xmlMessage");

            int pos = xmlMessage.IndexOf('<');
            if (pos > 0)
                xmlMessage = xmlMessage.Substring(pos);

            var type = GetMessageType(XDocument.Parse(xmlMessage).Root);
            if (type == null)
                throw new NotImplementedException("Unknown message type");
            return type.Value;
        }

        private static ExternalMessageTypesEnum? GetMessageType(XElement root)
        {
            if (root == null)
                return null;

            string ns = root.Name.NamespaceName.ToLowerInvariant();
            string name = root.Name.LocalName;

            if (name == "EgenandelSvar")
                return ExternalMessageTypesEnum.Egenandelsforsresponse;
            if (ns.Contains("/apprec/") || name == "AppRec")
                return ExternalMessageTypesEnum.XmlApprec;
            if (ns.Contains("/henvisning/"))
                return ExternalMessageTypesEnum.Remittance;
            if (ns.Contains("/epikrise/"))
                return ExternalMessageTypesEnum.RemittanceResponse;
            if (ns.Contains("/msghead/") || name == "MsgHead")
            {
                // the payloads stand in Document/RefDoc/Content
                foreach (var content in root.Descendants().Where(e => e.Name.LocalName == "Content"))
                {
                    var payloadType = GetMessageType(content.Elements().FirstOrDefault());
                    if (payloadType != null)
                        return payloadType;
                }
            }
            return null;
        }
    }
}
