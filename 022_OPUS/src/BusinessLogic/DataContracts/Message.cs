namespace OPUS.BusinessLogic.DataContracts
{
    using OPUS.BusinessLogic.Enums;
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Runtime.Serialization;
    using System.Text;
    using System.Xml.Linq;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
    using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

    /// <summary>
    /// Message containing an XML message encoded to base 64 string, and attachments
    /// </summary>
    [DataContractAttribute(Namespace = "http://Opus.MessageModel", Name = "Message")]
    public partial class Message
    {
        /// <summary>
        /// GUID only used for inbound messages (not for outgoing messages).
        /// The GUID is logged to NSN_MessageFiles to identify the file stored in the Opus Base blob.
        /// For a dental message reply, the ID to use here will be the NSN_BLOB_IO.Rec_GuidFile for the first XML of the same dental message (when the sender's REK2 conversation id identifies multiple dental messages stored in Opus)
        /// When replying to a conversation with multiple messages the id of the last replied message, that has a GuidFile stored, must be given here (a DialogueA with no GuidFile cannot be replied to by DialogueA/DialogueR sent back here)
        /// Note that for Remittance messages NSN_RemittanceDental.RefGuidFile is the relevant GUID to use here for REMITTANCE_RESPONSE_V2
        /// </summary>
        [DataMemberAttribute(Name = "RefToParentId")]
        public string RefToParentId { get; set; }

        /// <summary>
        /// GUID only used for inbound messages (not for outgoing messages).
        /// The value is Used for dialog and archive messages. Not used for timebooking or remittance messages.
        /// The GUID is logged to NSN_MessageFiles to identify id for the ConversationId (while the GUID at REK1 is an identifier for each single message)
        /// For a dental message reply, the ID to use here will be the NSN_BLOB_IO.Rec_GuidFileGroup for the first XML of the same dental message (when the sender's REK2 conversation id identifies multiple dental messages stored in Opus)
        /// </summary>
        [DataMemberAttribute(Name = "RefToConversationId")]
        public string RefToConversationId { get; set; }

        /// <summary>
        /// XML message that is encoded into the base 64 string format
        /// </summary>
        [DataMemberAttribute(Name = "XmlMessage")]
        public string XmlMessage { get; set; }

        /// <summary>
        /// Outbound documents to HELFO must be sent base64 encoded. Here you can find the base64 encoded xml-message.
        /// - Inbound documents from Helfo are base64 encoded. Here you can find the base64 encoded xml-message.
        /// </summary>
        [DataMemberAttribute(Name = "MessageBase64")]
        public string MessageBase64 { get; set; }

        /// <summary>
        /// Message type that indicates the content of the XML document. Example: 
        /// Remittance_Response
        /// DIALOGUE_INNKALLING
        /// DIALOGUE_HENVENDELSE
        /// TIMEBOOKING
        /// ARCHIVE_GENERAL
        /// </summary>
        [DataMemberAttribute(Name = "MessageType")]
        public string MessageType { get; set; }

        /// <summary>
        /// Name of the message receiver.
        /// - Outgoing messages: Read noted.
        /// - Inbound messages from Helfo: Name of receiver. 
        ///   In the example you see an inbound message from Helfo. The name of the receiver is JRXXXXX where X is a number. The organization must have the name of the receiver of the message reply.
        /// </summary>
        [DataMemberAttribute(Name = "ReceiverName")]
        public string ReceiverName { get; set; }

        /// <summary>
        /// Used for outbound messages. Name of dental office. Either endpoint name or dental organization name
        /// - Outbound messages: Either HPR id of the sender endpoint or the HPR id of the dental organization (specified from authorization)
        /// - Inbound messages from Helfo: Name of the sender. In the example you see an inbound message from Helfo. The sender’s name is JR99999.
        /// </summary>
        [DataMemberAttribute(Name = "SenderName")]
        public string SenderName { get; set; }

        /// <summary>
        /// HPR ID for receiving the sender’s top-level organization.
        /// </summary>
        [DataMemberAttribute(Name = "ReceiverTopOrganization")]
        public string ReceiverTopOrganization { get; set; }

        /// <summary>
        /// HPR ID for sending the sender top-level organization.
        /// </summary>
        [DataMemberAttribute(Name = "SenderTopOrganization")]
        public string SenderTopOrganization { get; set; }

        /// <summary>
        /// List of attached files.
        /// Enables the dental office to send attached files to Helfo:
        /// -	MULTIFLEX System Reminder
        /// -	DIALOGUE Dialogue File 
        /// -	ARCHIVE General File
        /// -	ARCHIVE_MICROCASE Image database file 
        /// All files attached as zip files
        /// </summary>
        [DataMemberAttribute(Name = "AttachedFiles")]
        public List<AttachedFile> AttachedFiles { get; set; }

        /// <summary>
        /// String representation of the class object
        /// </summary>
        /// <returns>string</returns>
        public override string ToString()
        {
            int Padding = 30;
            string Result = string.Empty;

            // Builds a log dump; the XML is pretty printed if it parses, else shown raw.
            Result += Environment.NewLine;
            Result += "RefToParentId:".PadRight(Padding) + "[" + this.RefToParentId + "]" + Environment.NewLine;
            Result += "RefToConversationId:".PadRight(Padding) + "[" + this.RefToConversationId + "]" + Environment.NewLine;
            Result += "MessageType:".PadRight(Padding) + "[" + this.MessageType + "]" + Environment.NewLine;
            Result += "ReceiverName:".PadRight(Padding) + "[" + this.ReceiverName + "]" + Environment.NewLine;
            Result += "SenderName:".PadRight(Padding) + "[" + this.SenderName + "]" + Environment.NewLine;
            Result += "ReceiverTopOrganization:".PadRight(Padding) + "[" + this.ReceiverTopOrganization + "]" + Environment.NewLine;
            Result += "SenderTopOrganization:".PadRight(Padding) + "[" + this.SenderTopOrganization + "]" + Environment.NewLine;
            Result += "Number of attached files:".PadRight(Padding) + (this.AttachedFiles != null ? this.AttachedFiles.Count : 0) + Environment.NewLine;

            Result += Environment.NewLine;
            Result += "#########################" + Environment.NewLine;
            Result += "### Message XML Start ###" + Environment.NewLine;
            Result += "#########################" + Environment.NewLine;

            Result += Environment.NewLine;
            try
            {
                // XDocument.Parse throws on null or malformed text, so the catch falls back to the
                // raw string.
                Result += (XDocument.Parse(this.XmlMessage)).ToString(); // Seems to be successfull for most messages, but not all...
            }
            catch (Exception)
            {
                // ...but most are delivered as a string
                Result += this.XmlMessage;
            }
            Result += Environment.NewLine;
            Result += Environment.NewLine;

            Result += "#######################" + Environment.NewLine;
            Result += "### Message XML End ###" + Environment.NewLine;
            Result += "#######################" + Environment.NewLine;

            Result += Environment.NewLine;
            Result += Environment.NewLine;

            Result += "############################" + Environment.NewLine;
            Result += "### Message Binary Start ###" + Environment.NewLine;
            Result += "############################" + Environment.NewLine;
            // MessageBase64 is shown as is, not decoded.
            Result += this.MessageBase64;
            Result += Environment.NewLine;
            Result += Environment.NewLine;

            Result += "############################" + Environment.NewLine;
            Result += "### Message Binary End #####" + Environment.NewLine;
            Result += "############################" + Environment.NewLine;

            return Result;
        }

    }

}
