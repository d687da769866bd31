/*
 * Represents an external message whose payload is held as XML text, as a Base64 string and as a
 * lazily parsed XDocument, with sender, receiver, routing and record references around it. The
 * static ConvertBase64ToXml decodes the Base64 as UTF-8, drops anything before the first '<',
 * strips every namespace, and removes comment lines and lines containing "Dialogmelding" before
 * parsing again. The instance overload caches that result in XMLDocument, and GetDialogueType
 * reads the message subtype from the same namespace-free form. RemoveAttachementsFromXML rewrites
 * XmlMessage and re-encodes MessageBase64 from it.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Enums;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using System.Xml.Linq;
using ToolsMessageType = Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.MessageType;

namespace OPUS.BusinessLogic.Entities
{
    public partial class ExternalMessage
    {
        public Guid MessageGUID { get; set; }
        public Guid? RefToParentGUID { get; set; }
        public Guid? RefToConversationGUID { get; set; }
        public string XmlMessage { get; set; }
        public XDocument XMLDocument { get; set; }
        public string MessageBase64 { get; set; }
        public DateTime MessageDate { get; set; }
        public ExternalMessageTypesEnum MessageType { get; set; }
        public MessageStatusEnum MessageStatus { get; set; }
        public MessageDirectionEnum MessageDirection { get; set; }
        public string ErrorMessage { get; set; }
        public string ReceiverName { get; set; }
        public string ReceiverEmployeeNo { get; set; }
        public string SenderName { get; set; }
        public string ReceiverTopOrganization { get; set; }
        public string ReceiverDepartment { get; set; }
        public string SenderTopOrganization { get; set; }
        public int Record_ID { get; set; }
        public int Enterprise_ID { get; set; }
        public int Customer_ID { get; set; }
        public int Employee_ID { get; set; }
        public int Business_ID { get; set; }
        public int User_ID { get; set; }
        public string ExternalMessageId { get; set; }
        public MessageRoutingTypeEnum MessageRoutingType { get; set; }
        public MessageAssociationsEnum isCC { get; set; }

        public List<FileData> Files { get; set; }
        public bool IsService { get; set; }
        public bool ReceiverIsService { get; set; }
        public string AssignedProvider { get; set; }
        public bool IsAssignedProviderOK { get; set; }

        /// <summary>
        /// Empty constructor
        /// </summary>
        public ExternalMessage()
        {

        }

        /// <summary>
        /// Copy constructor
        /// </summary>
        /// <param name="message"></param>
        public ExternalMessage(ExternalMessage message)
        {
            // Copies only the message, routing and identity fields listed here, keeping the same
            // MessageGUID. Customer_ID, Employee_ID, Business_ID, User_ID, Files, isCC, the
            // service and provider flags, ReceiverEmployeeNo, ReceiverDepartment and the cached
            // XMLDocument keep their defaults, so the copy reparses on its first
            // ConvertBase64ToXml call.
            this.ErrorMessage = message.ErrorMessage;
            this.MessageBase64 = message.MessageBase64;
            this.MessageDate = message.MessageDate;
            this.MessageDirection = message.MessageDirection;
            this.MessageGUID = message.MessageGUID;
            this.MessageStatus = message.MessageStatus;
            this.MessageType = message.MessageType;
            this.ReceiverName = message.ReceiverName;
            this.ReceiverTopOrganization = message.ReceiverTopOrganization;
            this.RefToConversationGUID = message.RefToConversationGUID;
            this.RefToParentGUID = message.RefToParentGUID;
            this.SenderName = message.SenderName;
            this.SenderTopOrganization = message.SenderTopOrganization;
            this.XmlMessage = message.XmlMessage;
            this.Record_ID = message.Record_ID;
            this.MessageRoutingType = message.MessageRoutingType;
            this.Enterprise_ID = message.Enterprise_ID;
            this.ExternalMessageId = message.ExternalMessageId;
        }


        /// <summary>
        /// Takes a XML message and extracts subtype of type column
        /// </summary>
        /// <returns></returns>
        private ExternalMessageTypesEnum GetDialogueType()
        {
            // Parses MessageBase64 afresh rather than using the cached XMLDocument; the
            // unqualified "MsgInfo" name only matches because ConvertBase64ToXml removes
            // namespaces.
            var doc = ConvertBase64ToXml(this.MessageBase64);

            var querySendAdvice =
                from c in doc.Descendants("MsgInfo")
                select (string)c.Element("Type").Attribute("V") ?? "";

            // With several MsgInfo elements the last one's V value wins; with none, type stays
            // empty.
            var type = "";
            foreach (var item in querySendAdvice)
                type = item;

            // Unrecognised or empty types fall back to DIALOGUE_QUESTION, the same result as the
            // first case.
            switch (type)
            {
                case "DIALOG_FORESPORSEL":
                    return ExternalMessageTypesEnum.DIALOGUE_QUESTION;
                case "DIALOG_SVAR":
                    return ExternalMessageTypesEnum.DIALOGUE_RESPONSE;
                case "DIALOG_AVVIK":
                    return ExternalMessageTypesEnum.DIALOGUE_UPDATE;
                case "DIALOG_NOTAT":
                    return ExternalMessageTypesEnum.DIALOGUE_NOTE;
                default:
                    return ExternalMessageTypesEnum.DIALOGUE_QUESTION;
            }

        }

        public void RemoveAttachementsFromXML()
        {
            // The helper's result replaces XmlMessage first, then MessageBase64 is rebuilt from it
            // as UTF-8 so the two stay in step; a cached XMLDocument is not cleared.
            this.XmlMessage = KITHXmlHelper.StripKITHXmlFromAttachements(this.XmlMessage);

            var bytes = System.Text.Encoding.UTF8.GetBytes(this.XmlMessage);
            this.MessageBase64 = Convert.ToBase64String(bytes);
        }

        /// <summary>
        /// Konvertering MessageBase64 till XML
        /// </summary>
        /// <returns></returns>
        internal XDocument ConvertBase64ToXml()
        {
            // Parses only on the first call, so later changes to MessageBase64 are not seen until
            // XMLDocument is set back to null.
            if (this.XMLDocument == null)
            {
                this.XMLDocument = ConvertBase64ToXml(this.MessageBase64);
            }
            return this.XMLDocument;
        }

        /// <summary>
        /// OBS this is used in external messages and documents! If there's a bug fix it here rather then add a 
        /// duplicate in documents only! FYI - documents does not have the xmlns line to make it harder to understand..
        /// </summary>
        /// <param name="msgBase64"></param>
        /// <returns></returns>
        public static XDocument ConvertBase64ToXml(string msgBase64)
        {
            try
            {
                // Null or empty input yields an XDocument with no root instead of throwing.
                if (string.IsNullOrEmpty(msgBase64))
                    return new XDocument();
                else
                {
                    var rawBytes = OPUS.BusinessLogic.Helpers.Base64Helper.FromBase64(msgBase64);
                    var xmlString = System.Text.Encoding.UTF8.GetString(rawBytes);

                    XDocument doc = null;

                    var firstBracket = xmlString.IndexOf("<");
                    var sb = new StringBuilder(xmlString);
                    // Drops any characters before the first '<', such as a byte order mark. At
                    // position 0 nothing is removed, and with no '<' at all Parse throws.
                    if (firstBracket > 0)
                        sb.Remove(0, firstBracket);

                    doc = XDocument.Parse(sb.ToString());

                    // Moves every element into the empty namespace so callers can query by local
                    // name alone, e.g. <m:MsgInfo> becomes <MsgInfo>.
                    foreach (var e in doc.Root.DescendantsAndSelf())
                    {
                        if (e.Name.Namespace != XNamespace.None)
                            e.Name = XNamespace.None.GetName(e.Name.LocalName);

                        // Only elements with a namespace declaration or a namespaced attribute are
                        // rebuilt: xmlns declarations are dropped, and prefixed attributes keep
                        // their local name and value. If that renaming yields two attributes with
                        // the same name, ReplaceAttributes throws.
                        if (e.Attributes().Where(a => a.IsNamespaceDeclaration || a.Name.Namespace != XNamespace.None).Any())
                        {
                            e.ReplaceAttributes(
                               from a in e.Attributes()
                               where !a.IsNamespaceDeclaration
                               select a.Name.Namespace != XNamespace.None
                                        ? new XAttribute(XNamespace.None.GetName(a.Name.LocalName), a.Value)
                                        : a);
                        }
                    }

                    //med konstigt swedish xml ifrån test miljö - vi måste ta bort en rad som börjar med <!-- Jumexml v. 3.6.3 beta 20171017-1, 2017-10-17 13:23:06 --> annars kastas fel
                    var sb2 = new StringBuilder();
                    // ToString writes the tree indented and without an XML declaration, which puts
                    // each element on its own line for the line filter below.
                    System.IO.StringReader reader2 = new System.IO.StringReader(doc.ToString());

                    string line2 = null;
                    while ((line2 = reader2.ReadLine()) != null)
                    {
                        // Leading whitespace is ignored for the test, and a kept line is appended
                        // with its original indentation.
                        if ((line2.TrimStart().StartsWith("<!--") == false) && (line2.TrimStart().Contains("Dialogmelding") == false))
                        {
                            sb2.AppendLine(line2);
                        }
                    }

                    return XDocument.Parse(sb2.ToString());
                }
            }
            catch (Exception e)
            {
                // Every failure, whether from decoding, parsing or renaming, is rethrown as a
                // plain Exception whose text ends with the original message.
                throw new Exception("Något gick fel när Base64 objectet gjordes om till xml. \n\r" + e.Message);
            }
        }
    }
}
