// SMSLinkHandler, named by MessageSerializer's SMSLINK case (which hands it no verifySchema); for that call and the XML
// classes beside it. An SMS link message has no namespace and no schema, so it is read and written by the root's own form
// (linkmessage.Serialize) rather than through MessageHandler.
using System;
using System.IO;
using System.Xml;
using System.Xml.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink.XmlClasses;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink
{
    public class SMSLinkHandler : IMessage
    {
        /// <summary>
        /// A new SMS link message under the given internal id.
        /// </summary>
        public SMSLinkHandler(Guid internalId)
        {
            LinkMessage = new linkmessage(internalId);
        }

        public SMSLinkHandler(Stream xmlStream)
        {
            if (xmlStream == null || xmlStream.Length == 0)
            {
                throw new SchemaValidationFailedException("Input stream was null or empty");
            }
            try
            {
                xmlStream.Position = 0;
                LinkMessage = (linkmessage)new XmlSerializer(typeof(linkmessage)).Deserialize(XmlReader.Create(xmlStream));
            }
            catch (Exception e)
            {
                // Reported as the other handlers report a message they cannot read.
                throw new SchemaValidationFailedException("Failed to deserialize message: " + e);
            }
            finally
            {
                xmlStream.Position = 0;
            }
        }

        /// <summary>The message: its header and the envelope of SMS items (sender, receiver, send time, text).</summary>
        public linkmessage LinkMessage { get; }

        public MessageType MessageType => MessageType.SMSLINK;

        public MessageVersion MessageVersion => MessageVersion.v10;

        /// <summary>There is no schema to check against; the message only has to serialize.</summary>
        public void Validate()
        {
            SerializeMessage();
        }

        /// <summary>No stylesheet is set for SMS links, so the preview is empty (as MessageHandler's is then).</summary>
        public string Preview()
        {
            return "";
        }

        public MemoryStream PreviewStream()
        {
            return new MemoryStream();
        }

        public MemoryStream SerializeMessage()
        {
            return LinkMessage.Serialize();
        }

        public MemoryStream SerializeMessage(bool validate)
        {
            return SerializeMessage();
        }
    }
}
