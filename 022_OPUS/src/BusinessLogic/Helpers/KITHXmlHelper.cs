/*
 * Decodes incoming base64 dialogue messages into namespace-free XDocuments, strips namespaces,
 * comments and attachment references from message XML, and builds outgoing message text from a
 * Dialogue. The two builders, KITHXmlDialogueExternal and KITHXmlDialogueInternal, follow the same
 * path. A dialogue handler builds the message body and serializes it to a stream. A message-head
 * handler is then filled in a fixed order (message info, sender, receivers, patient, documents)
 * and takes that stream, plus one wrapped payload per attachment, before its serialized output is
 * read back as a UTF-8 string. The builders differ only in which identifier types and conditions
 * they apply. The class is static and holds no state, so calls share nothing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Xml;
using System.IO;
using System.Xml.Linq;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Helpers
{
    public static partial class KITHXmlHelper
    {
        /// <summary>
        /// Metod som konverterar en dialogmelding som är encodad med base64 till en xml struktur.
        /// </summary>
        /// <param name="messageBase64"></param>
        /// <returns></returns>
        public static XDocument ConvertBas64ToXml(string messageBase64)
        {
            // Every failure is caught below and rethrown as a plain Exception. This covers null or
            // invalid base64, bytes that are not well-formed XML, and a comment that never closes
            // (ReadLine then returns null).
            try
            {
                // The bytes are always decoded as UTF-8, whatever encoding the XML declaration
                // names.
                byte[] message = Convert.FromBase64String(messageBase64);
                XDocument dialogMessage = XDocument.Parse(Encoding.UTF8.GetString(message));
                // Each element is renamed to its local name in no namespace, so <ns:MsgHead
                // xmlns:ns="..."> becomes <MsgHead>. Renaming does not change the tree, so
                // iterating DescendantsAndSelf while editing is fine. Later lookups such as
                // Descendants("RefDoc") rely on these plain names.
                foreach (XElement e in dialogMessage.Root.DescendantsAndSelf())
                {
                    if (e.Name.Namespace != XNamespace.None)
                    {
                        e.Name = XNamespace.None.GetName(e.Name.LocalName);
                    }
                    // Attributes are rebuilt only when there is something to change. Namespace
                    // declarations map to null, which ReplaceAttributes skips, and prefixed
                    // attributes such as xsi:schemaLocation are recreated as plain schemaLocation
                    // with the same value.
                    if (e.Attributes().Where(a => a.IsNamespaceDeclaration || a.Name.Namespace != XNamespace.None).Any())
                    {
                        e.ReplaceAttributes(e.Attributes().Select(a => a.IsNamespaceDeclaration ? null : a.Name.Namespace != XNamespace.None ? new XAttribute(XNamespace.None.GetName(a.Name.LocalName), a.Value) : a));
                    }
                }
                //Vi tar bort kommentarer i xml-dokumentet
                StringBuilder sb = new StringBuilder();
                // XDocument.ToString writes indented text without the XML declaration. This puts
                // comment nodes between elements on their own lines, which the line filter below
                // depends on.
                StringReader reader = new StringReader(dialogMessage.ToString());
                string line = null;
                while ((line = reader.ReadLine()) != null)
                {
                    // Any line that does not start with a comment opener is kept with its line
                    // break.
                    if (!line.TrimStart().StartsWith("<!--"))
                    {
                        sb.AppendLine(line);
                    }
                    else
                    {

                        // A comment that opens but does not close on the same line is skipped line
                        // by line until a line ending in "-->". For example, "<!-- a", "b", "c
                        // -->" are all dropped. A one-line comment is dropped simply by not
                        // appending it.
                        if (line.TrimStart().StartsWith("<!--") && !line.TrimEnd().EndsWith("-->"))
                        {
                            while (!line.TrimEnd().EndsWith("-->"))
                            {
                                line = reader.ReadLine();
                            }
                        }
                    }
                }

                // Reparsing the filtered text yields a document with no namespaces, no comment
                // lines and no XML declaration.
                return XDocument.Parse(sb.ToString());

            }
            catch (Exception caughtException)
            {
                // Only the inner message text is kept; the original exception is not attached as
                // an inner exception.
                throw new Exception("Något gick fel vid konvertering av base64 meddelande. " + caughtException.Message);
            }
        }
        /// <summary>
        /// En hjälpmetod som tar fram värden på attributet från angiven XElement
        /// </summary>
        /// <param name="element">XMLElement som innehåller attribut</param>
        /// <param name="attributeName">Attribuetnamnet som ska tas fram</param>
        /// <returns>Attributets värde</returns>
        public static string AttributeHelperMethod(XElement element, string attributeName)
        {
            XAttribute attribute = null;
            // Returns null both when the element is null and when it lacks the attribute. The name
            // is converted to an XName with no namespace, so it matches attributes in documents
            // stripped by the methods in this class.
            if (element != null)
            {
                attribute = element.Attribute(attributeName);
            }
            if (attribute != null)
                return attribute.Value;

            return null;
        }
        /// <summary>
        /// En hjälpmetod till stripxmlfromnamswspace metoden han behöver ha en standalone struktur för att sedan returnera den strukturen med det vanliga xml strukturen
        /// Denna funktion strippar bort attachements från dialogmeddeladet 
        /// </summary>
        /// <param name="xml"></param>
        /// <returns></returns>
        internal static string StripKITHXmlFromAttachements(string xml)
        {
            // The text is first stripped of namespaces so the plain names RefDoc, MsgType and V
            // match.
            XDocument header = XDocument.Parse(StripKITHXmlFromNamespace(xml));

            // Removes every RefDoc whose MsgType child has V equal to "A"; other RefDoc elements
            // stay. The whole matched sequence is removed in one Remove call.
            header.Descendants("RefDoc").Where(xe => xe.Element("MsgType").Attribute("V").Value == "A").Remove();

            // Returns indented text without an XML declaration.
            return header.ToString();
        }
        /// <summary>
        /// En hjälpmetod som tar bort namespaces på elementen för dialogmeldingen
        /// </summary>
        /// <param name="xml">Xml för dialogmelding som man vill ta bort namespace på</param>
        /// <returns>Teken för dialogmelding som innehåller namespaces</returns>
        public static string StripKITHXmlFromNamespace(string xml)
        {
            // This parse skips any characters before the first '<', in the same way as the
            // trimming below.
            XDocument dialogMessage = XDocument.Parse(xml.Substring(Math.Max(xml.IndexOf('<'), 0)));

            // The parse below works on the trimmed builder text. The earlier parse into
            // dialogMessage is not used further.
            XDocument dialogToServer = null;

            // IndexOf returns -1 when there is no '<', and 0 when the text already starts with
            // one. In both cases nothing is removed. For " \r\n<MsgHead>" it returns 3, and those
            // three leading characters are cut.
            int numberOfCharsToDelete = xml.IndexOf('<');
            StringBuilder sb = new StringBuilder(xml);

            if (numberOfCharsToDelete > 0)
            {
                sb.Remove(0, numberOfCharsToDelete);
            }
            dialogToServer = XDocument.Parse(sb.ToString());

            // Same namespace stripping as in ConvertBas64ToXml: elements and prefixed attributes
            // get local names, and namespace declarations are dropped.
            foreach (XElement e in dialogToServer.Root.DescendantsAndSelf())
            {
                if (e.Name.Namespace != XNamespace.None)
                {
                    e.Name = XNamespace.None.GetName(e.Name.LocalName);
                }
                if (e.Attributes().Where(a => a.IsNamespaceDeclaration || a.Name.Namespace != XNamespace.None).Any())
                {
                    e.ReplaceAttributes(e.Attributes().Select(a => a.IsNamespaceDeclaration ? null : a.Name.Namespace != XNamespace.None ? new XAttribute(XNamespace.None.GetName(a.Name.LocalName), a.Value) : a));
                }
            }
            //Vi tar bort kommentarer och rubriker i xml-dokumentet
            StringBuilder sb2 = new StringBuilder();
            StringReader reader = new StringReader(dialogToServer.ToString());
            string line = null;
            while ((line = reader.ReadLine()) != null)
            {
                // A line is dropped if it starts a comment or contains the text "Dialogmelding"
                // anywhere. Unlike ConvertBas64ToXml, only the opening line of a multi-line
                // comment is dropped here.
                if (!line.TrimStart().StartsWith("<!--") && !line.TrimStart().Contains("Dialogmelding"))
                {
                    sb2.AppendLine(line);
                }
            }

            // The result has no XML declaration and ends with a line break.
            return sb2.ToString();
        }

        /// <summary>
        /// Hämta and fort namn, hanterar om personen har mer en ett mellannamn samt suffixe i efternamnet 
        /// </summary>
        /// <param name="names"></param>
        /// <returns></returns>
        private static string GetMiddleName(string[] names)
        {
            // The first word is the first name and the last word the last name; the words between
            // them form the middle name. "Anna Maria Eva Berg" gives "Maria Eva". One or two words
            // give "". "Anna  Berg" (double space) splits into "Anna", "", "Berg" and also gives
            // "" after Trim.
            string m = "";

            for (int i = 1; i < names.Length - 1; i++)
            {
                m += names[i] + " ";
            }

            return m.Trim();
        }

        /// <summary>
        /// Funkintonen bygger upp xml för ett normalt dialogmeddelande eller nootater som innehöller attachements
        /// </summary>
        /// <param name="dialogue"></param>
        /// <param name="header"></param>
        /// <param name="mode"></param>
        /// <returns></returns>
        internal static string KITHXmlDialogueExternal(Dialogue dialogue, MessageHeaderInfo header, DialogueFormModesEnum mode)
        {
            try
            {
                // The dialogue body is built and serialized first, because its stream becomes the
                // first payload of the message head at the end.
                var dialogHandler = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.DialogmeldingHandler();
                dialogHandler.CreateDialogmelding();

                // MessageTypeToInt selects the note target. Value 3 passes code "8117" with
                // MainContent only. Values 5 ("9069") and 4 ("7321") also pass SubContent. Any
                // other value adds no note target.
                if (dialogue.MessageTypeToInt(dialogue) == 3)
                {
                    dialogHandler.AddNotatTarget(dialogue.TemaKodet, "8117", null, dialogue.MainContent);
                }
                else if (dialogue.MessageTypeToInt(dialogue) == 5)
                {
                    dialogHandler.AddNotatTarget(dialogue.TemaKodet, "9069", null, dialogue.MainContent, dialogue.SubContent);
                }
                else if (dialogue.MessageTypeToInt(dialogue) == 4)
                {
                    dialogHandler.AddNotatTarget(dialogue.TemaKodet, "7321", null, dialogue.MainContent, dialogue.SubContent);
                }

                //Behöver ingen förfrågan vid uppdatering och notater
                if (dialogue.MessageType != ExternalMessageTypesEnum.DIALOGUE_NOTE && dialogue.MessageType != ExternalMessageTypesEnum.DIALOGUE_UPDATE)
                {
                    // TypeForesp must parse as an int; null or non-numeric text throws and is
                    // rewrapped by the catch. Values below 5 add a request with "9065", exactly 5
                    // adds one with "8331" and Formal, and values above 5 add no request.
                    if (int.Parse(dialogue.TypeForesp) < 5)
                    {
                        // Vi förväntar Journalföring.
                        if (dialogue.MessageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
                        {
                            // A response carries TekstNotatInnehold as its request text; other
                            // types carry MainContent.
                            dialogHandler.AddForesporselTarget(dialogue.TypeForesp, "9065", dialogue.TekstNotatInnehold);
                        }
                        else
                        {
                            dialogHandler.AddForesporselTarget(dialogue.TypeForesp, "9065", dialogue.MainContent);
                        }
                    }
                    else if (int.Parse(dialogue.TypeForesp) == 5)
                    {
                        dialogHandler.AddForesporselTarget(dialogue.TypeForesp, "8331", dialogue.MainContent, dialogue.Formal);
                    }
                }
                // Notes also get a role-related note target and a health-care person built from
                // the dialogue's own HCP name fields.
                if (dialogue.MessageType == ExternalMessageTypesEnum.DIALOGUE_NOTE)
                {
                    dialogHandler.AddRollerRelatertNotatTarget();
                    dialogHandler.AddHCPTarget(null, null, dialogue.HCPLastName, dialogue.HCPMiddleName, dialogue.HCPFirstName);
                }
                var dialogMessage = dialogHandler.SerializeMessage();

                var msgHeadHandler = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.MsgHeadHandler();

                // If comment has refernce to conversation id
                if (!string.IsNullOrEmpty(dialogue.RemittanceResponseExternalMessageId))
                {
                    // This call runs in addition to the one in the switch below. A dialogue with
                    // this id and a listed mode therefore calls AddMsgInfoTarget twice.
                    msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, dialogue.RemittanceResponseExternalMessageId, dialogue.RefToConversationGUID.ToString());
                }

                // Check mode and address the message header accordingly.
                switch (mode)
                {
                    // NEW and SAVED_NOT_SEND pass no references, while NEW_ANSER and ANSWER pass
                    // the parent and conversation references. Any other mode adds no message info
                    // here.
                    case DialogueFormModesEnum.NEW:
                        msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, null, null);
                        break;
                    case DialogueFormModesEnum.SAVED_NOT_SEND:
                        msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, null, null);
                        break;

                    case DialogueFormModesEnum.NEW_ANSER:
                        msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, dialogue.RefToParentToXML, dialogue.RefToConversationToXML);
                        break;

                    case DialogueFormModesEnum.ANSWER:
                        msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, dialogue.RefToParentToXML, dialogue.RefToConversationToXML);
                        break;
                }

                // The sender section runs from here to the StepOut before TargetReceiver. Keep the
                // calls in this order when adding fields.
                msgHeadHandler.TargetSender();

                //Kontakt kanal
                msgHeadHandler.AddComMethod("EDI");
                //Check if sender is service
                if (dialogue.Sender.IsService)
                {
                    // A service sender gets only the department and the service organisation, both
                    // with "HER", and no person.
                    AddTbaSender(dialogue, ref msgHeadHandler);
                }
                else
                {
                    //Avsändare
                    string[] words = dialogue.Sender.PersonName.Split(' ');
                    //Avsändare
                    msgHeadHandler.AddOrganisationTarget(dialogue.Sender.InstName);
                    if (!string.IsNullOrEmpty(dialogue.Sender.InstOrgNo))
                    {
                        msgHeadHandler.AddOrgIdent(dialogue.Sender.InstOrgNo, "ENH");
                    }
                    // The sender name is split on spaces, for example "Kari Nordmann" gives last
                    // name "Nordmann", middle "" and first "Kari". A one-word name fills both
                    // first and last name with that word, and an empty name gives all three as "".
                    msgHeadHandler.AddHCPTarget(null, null, words[words.Length - 1].ToString(), GetMiddleName(words), words[0].ToString());

                    // The address is added only when street, city and postal code are all
                    // non-empty.
                    if (!string.IsNullOrEmpty(dialogue.Sender.InstAddress) && !string.IsNullOrEmpty(dialogue.Sender.InstCity) && !string.IsNullOrEmpty(dialogue.Sender.InstPostalCode))
                    {
                        msgHeadHandler.AddAddress("H", dialogue.Sender.InstAddress, dialogue.Sender.InstPostalCode, dialogue.Sender.InstCity);
                    }

                    // With INTERNAL routing the condition checks PersonId, while the value passed
                    // is PersonHerId, typed "XXX". EXTERNAL routing passes PersonHerId typed
                    // "HER". Other routing values add no person identifier.
                    if (dialogue.MessageRoutingType == MessageRoutingTypeEnum.INTERNAL && !string.IsNullOrEmpty(dialogue.Sender.PersonId))
                    {
                        msgHeadHandler.AddPersonIdent(dialogue.Sender.PersonHerId, "XXX");
                    }
                    else if (dialogue.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL && !string.IsNullOrEmpty(dialogue.Sender.PersonHerId))
                    {
                        msgHeadHandler.AddPersonIdent(dialogue.Sender.PersonHerId, "HER");
                    }

                    // StepOut follows the person's identifiers, so the department organisation
                    // added next comes after them.
                    msgHeadHandler.StepOut();

                    //Avdelning
                    msgHeadHandler.AddOrganisationTarget(dialogue.Sender.DepartmentName);
                    if (!string.IsNullOrEmpty(dialogue.Sender.DepartmentId))
                    {
                        msgHeadHandler.AddOrgIdent(dialogue.Sender.DepartmentId, "HER");
                    }
                }

                msgHeadHandler.StepOut();
                msgHeadHandler.TargetReceiver();

                // Each original recipient is added in list order. Unlike the sender, the
                // institution org number is always added with "ENH", even when it is empty.
                foreach (MessageRecipients recipient in dialogue.MessageOriginalRecipients)
                {
                    //Check if recipient is service
                    if (recipient.IsService)
                    {
                        AddTbaReceiver(recipient, ref msgHeadHandler);
                    }
                    else
                    {
                        msgHeadHandler.AddOrganisationTarget(recipient.InstName);
                        msgHeadHandler.AddOrgIdent(recipient.InstOrgNo, "ENH");

                        // The person block and its StepOut run only when the recipient has a name.
                        if (!string.IsNullOrEmpty(recipient.PersonName))
                        {
                            string[] recipientNameWords = recipient.PersonName.Split(' ');

                            msgHeadHandler.AddHCPTarget(null, null, recipientNameWords[recipientNameWords.Length - 1].ToString(), GetMiddleName(recipientNameWords), recipientNameWords[0].ToString());

                            if (dialogue.MessageRoutingType == MessageRoutingTypeEnum.INTERNAL)
                            {
                                msgHeadHandler.AddPersonIdent(recipient.PersonId, "XXX");
                            }
                            else if (dialogue.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL)
                            {
                                // A missing PersonTypeId falls back to "HER".
                                msgHeadHandler.AddPersonIdent(recipient.PersonHerId, string.IsNullOrEmpty(recipient.PersonTypeId) ? "HER" : recipient.PersonTypeId);
                            }

                            msgHeadHandler.StepOut();
                        }
                        //Mottagare Avdelning
                        if (!string.IsNullOrEmpty(recipient.DepartmentId))
                        {
                            // The department is added only when DepartmentId is set, and its
                            // identifier type comes from DepartmentTypeId.
                            msgHeadHandler.AddOrganisationTarget(recipient.DepartmentName);
                            msgHeadHandler.AddOrgIdent(recipient.DepartmentId, recipient.DepartmentTypeId);
                        }
                    }
                }

                // The patient and document targets are added after switching to the message-info
                // section.
                msgHeadHandler.TargetMsgInfo();
                //Patient och refDoc
                msgHeadHandler.AddPatientTarget(dialogue.PatientLastName, "", dialogue.PatientFirstName);

                if (!string.IsNullOrEmpty(dialogue.PatientIdent))
                {
                    // The patient identifier is typed "FNR" and added only when present; the
                    // patient middle name is always "".
                    msgHeadHandler.AddPersonIdent(dialogue.PatientIdent, "FNR");
                }

                //Rubrik på dialogen
                msgHeadHandler.AddDocumentTarget(null, dialogue.Header, null, null, null);
                // This first RefDoc, typed "XML" and stamped with local DateTime.Now, holds the
                // serialized dialogue body added next.
                msgHeadHandler.AddRefDocTarget(DateTime.Now, "XML");

                msgHeadHandler.AddPayload(dialogMessage);


                // A null attachment list adds nothing; each attachment adds one document,
                // reference and payload.
                if (header.ListOfAttachements != null)
                {
                    foreach (Attachements attachement in header.ListOfAttachements)
                    {
                        // The attachment's Base64Container text is inserted as-is between the
                        // opening and closing tags, so it must already be valid element content.
                        string b64Container = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
                        b64Container += attachement.Base64Container + "</Base64Container>";


                        // dialogMessage is reused for the attachment stream after the body stream
                        // was added as a payload.
                        dialogMessage = new MemoryStream(Encoding.UTF8.GetBytes(b64Container));
                        msgHeadHandler.AddDocumentTarget(null, null, null, "1");
                        msgHeadHandler.AddRefDocTarget(DateTime.Now, attachement.MsgType, null, attachement.MimeType, attachement.FileName);

                        msgHeadHandler.AddPayload(dialogMessage);
                    }
                }
                // The serialized message stream is read to its end as UTF-8 and returned as a
                // string.
                var streamedKITHMessage = new StreamReader(msgHeadHandler.SerializeMessage(), Encoding.UTF8);
                return streamedKITHMessage.ReadToEnd();
            }
            catch (Exception caughtException)
            {
                // Only the message text of the caught exception is kept in the new exception.
                throw new Exception("Något gick fel när dialogen skickades till GALBEMEX. \n\r" + caughtException.Message);
            }
        }

        /// <summary>
        /// Lägger till avsändarens TBA информация 
        /// </summary>
        /// <param name="msgHeadHandler"></param>
        private static void AddTbaSender(Dialogue dialogue, ref Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.MsgHeadHandler msgHeadHandler)
        {
            //Avsändare Avdelning
            msgHeadHandler.AddOrganisationTarget(dialogue.Sender.DepartmentName);
            // The department and service organisations are both added with "HER", with no empty
            // checks. msgHeadHandler is passed by ref, but only its methods are called here.
            msgHeadHandler.AddOrgIdent(dialogue.Sender.DepartmentId, "HER");

            //Avsändare TBA
            msgHeadHandler.AddOrganisationTarget(dialogue.Sender.ServiceName);
            msgHeadHandler.AddOrgIdent(dialogue.Sender.ServiceHerIdNumber, "HER");
        }

        /// <summary>
        /// Lägger till mottagarens TBA информация 
        /// </summary>
        /// <param name="msgHeadHandler"></param>
        private static void AddTbaReceiver(MessageRecipients recipient, ref Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.MsgHeadHandler msgHeadHandler)
        {
            //Mottagare Avdelning
            msgHeadHandler.AddOrganisationTarget(recipient.DepartmentName);
            // Same pair as AddTbaSender, taken from the recipient's own department and service
            // fields.
            msgHeadHandler.AddOrgIdent(recipient.DepartmentId, "HER");

            //Mottagare TBA
            msgHeadHandler.AddOrganisationTarget(recipient.ServiceName);
            msgHeadHandler.AddOrgIdent(recipient.ServiceHerIdNumber, "HER");
        }

        /// <summary>
        /// Funkintonen bygger upp xml för ett normalt dialogmeddelande eller nootater som innehöller attachements
        /// </summary>
        /// <param name="dialogue"></param>
        /// <param name="header"></param>
        /// <param name="mode"></param>
        /// <returns></returns>
        internal static string KITHXmlDialogueInternal(Dialogue dialogue, MessageHeaderInfo header, DialogueFormModesEnum mode)
        {
            // Same path as KITHXmlDialogueExternal, with these differences: a null TypeForesp
            // skips the request, the sender person id is always "XXX", departments use "LOK",
            // recipients use DepartmentActorId, and the patient identifier type comes from
            // PatinetTypeId.
            try
            {
                var dialogHandler = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.DialogmeldingHandler();
                dialogHandler.CreateDialogmelding();

                if (dialogue.MessageTypeToInt(dialogue) == 3)
                {
                    dialogHandler.AddNotatTarget(dialogue.TemaKodet, "8117", null, dialogue.MainContent);
                }
                else if (dialogue.MessageTypeToInt(dialogue) == 5)
                {
                    dialogHandler.AddNotatTarget(dialogue.TemaKodet, "9069", null, dialogue.MainContent, dialogue.SubContent);
                }
                else if (dialogue.MessageTypeToInt(dialogue) == 4)
                {
                    dialogHandler.AddNotatTarget(dialogue.TemaKodet, "7321", null, dialogue.MainContent, dialogue.SubContent);
                }

                //Behöver ingen förfrågan vid uppdatering och notater
                if (dialogue.MessageType != ExternalMessageTypesEnum.DIALOGUE_NOTE && dialogue.MessageType != ExternalMessageTypesEnum.DIALOGUE_UPDATE &&
                dialogue.TypeForesp != null)
                {
                    // Parsing happens only after the null check above; non-numeric text still
                    // throws into the catch.
                    if (int.Parse(dialogue.TypeForesp) < 5)
                    {
                        // Vi förväntar Journalföring.
                        if (dialogue.MessageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
                        {
                            dialogHandler.AddForesporselTarget(dialogue.TypeForesp, "9065", dialogue.TekstNotatInnehold);
                        }
                        else
                        {
                            dialogHandler.AddForesporselTarget(dialogue.TypeForesp, "9065", dialogue.MainContent);
                        }
                    }
                    else if (int.Parse(dialogue.TypeForesp) == 5)
                    {
                        dialogHandler.AddForesporselTarget(dialogue.TypeForesp, "8331", dialogue.MainContent, dialogue.Formal);
                    }
                }
                if (dialogue.MessageType == ExternalMessageTypesEnum.DIALOGUE_NOTE)
                {
                    dialogHandler.AddRollerRelatertNotatTarget();
                    dialogHandler.AddHCPTarget(null, null, dialogue.HCPLastName, dialogue.HCPMiddleName, dialogue.HCPFirstName);
                }
                var dialogMessage = dialogHandler.SerializeMessage();

                var msgHeadHandler = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.MsgHeadHandler();

                // If comment has refernce to conversation id
                if (!string.IsNullOrEmpty(dialogue.RemittanceResponseExternalMessageId))
                {
                    msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, dialogue.RemittanceResponseExternalMessageId, dialogue.RefToConversationGUID.ToString());
                }

                // NEW and SAVED_NOT_SEND share one branch and pass no references.
                switch (mode)
                {
                    case DialogueFormModesEnum.NEW:
                    case DialogueFormModesEnum.SAVED_NOT_SEND:
                        msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, null, null);
                        break;

                    case DialogueFormModesEnum.NEW_ANSER:
                        msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, dialogue.RefToParentToXML, dialogue.RefToConversationToXML);
                        break;

                    case DialogueFormModesEnum.ANSWER:
                        msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, dialogue.RefToParentToXML, dialogue.RefToConversationToXML);
                        break;
                }
                msgHeadHandler.TargetSender();

                //Kontakt kanal
                msgHeadHandler.AddComMethod("EDI");
                //Check if sender is service
                if (dialogue.Sender.IsService)
                {
                    AddTbaSender(dialogue, ref msgHeadHandler);
                }
                else
                {
                    //Avsändare
                    string[] words = dialogue.Sender.PersonName.Split(' ');
                    msgHeadHandler.AddOrganisationTarget(dialogue.Sender.InstName);
                    if (!string.IsNullOrEmpty(dialogue.Sender.InstOrgNo))
                    {
                        msgHeadHandler.AddOrgIdent(dialogue.Sender.InstOrgNo, "ENH");
                    }
                    msgHeadHandler.AddHCPTarget(null, null, words[words.Length - 1].ToString(), GetMiddleName(words), words[0].ToString());

                    if (!string.IsNullOrEmpty(dialogue.Sender.InstAddress) && !string.IsNullOrEmpty(dialogue.Sender.InstCity) && !string.IsNullOrEmpty(dialogue.Sender.InstPostalCode))
                    {
                        msgHeadHandler.AddAddress("H", dialogue.Sender.InstAddress, dialogue.Sender.InstPostalCode, dialogue.Sender.InstCity);
                    }

                    // The sender identifier is added whenever PersonHerId is set, always typed
                    // "XXX", whatever the routing type.
                    if (!string.IsNullOrEmpty(dialogue.Sender.PersonHerId))
                    {
                        msgHeadHandler.AddPersonIdent(dialogue.Sender.PersonHerId, "XXX");
                    }

                    msgHeadHandler.StepOut();

                    //Avdelning
                    msgHeadHandler.AddOrganisationTarget(dialogue.Sender.DepartmentName);
                    if (!string.IsNullOrEmpty(dialogue.Sender.DepartmentId))
                    {
                        // The department identifier is typed "LOK" here rather than "HER".
                        msgHeadHandler.AddOrgIdent(dialogue.Sender.DepartmentId, "LOK");
                    }
                }

                msgHeadHandler.StepOut();
                msgHeadHandler.TargetReceiver();


                foreach (MessageRecipients recipient in dialogue.MessageOriginalRecipients)
                {
                    //Check if recipient is service
                    if (recipient.IsService)
                    {
                        AddTbaReceiver(recipient, ref msgHeadHandler);
                    }
                    else
                    {
                        msgHeadHandler.AddOrganisationTarget(recipient.InstName);
                        msgHeadHandler.AddOrgIdent(recipient.InstOrgNo, "ENH");
                        if (!string.IsNullOrEmpty(recipient.PersonName))
                        {
                            string[] recipientNameWords = recipient.PersonName.Split(' ');

                            msgHeadHandler.AddHCPTarget(null, null, recipientNameWords[recipientNameWords.Length - 1].ToString(), GetMiddleName(recipientNameWords), recipientNameWords[0].ToString());
                            // The recipient person identifier is always PersonHerId typed "XXX",
                            // with no routing check.
                            msgHeadHandler.AddPersonIdent(recipient.PersonHerId, "XXX");

                            msgHeadHandler.StepOut();
                        }
                        //Mottagare Avdelning
                        if (!string.IsNullOrEmpty(recipient.DepartmentActorId))
                        {
                            // The department is added only when DepartmentActorId is set, and that
                            // id is used with "LOK".
                            msgHeadHandler.AddOrganisationTarget(recipient.DepartmentName);
                            msgHeadHandler.AddOrgIdent(recipient.DepartmentActorId, "LOK");
                        }
                    }
                }

                msgHeadHandler.TargetMsgInfo();
                //Patient och refDoc
                msgHeadHandler.AddPatientTarget(dialogue.PatientLastName, "", dialogue.PatientFirstName);

                if (!string.IsNullOrEmpty(dialogue.PatientIdent))
                {
                    // The patient identifier type comes from PatinetTypeId instead of a fixed
                    // "FNR".
                    msgHeadHandler.AddPersonIdent(dialogue.PatientIdent, dialogue.PatinetTypeId);
                }

                //Rubrik på dialogen
                msgHeadHandler.AddDocumentTarget(null, dialogue.Header, null, null, null);
                msgHeadHandler.AddRefDocTarget(DateTime.Now, "XML");

                msgHeadHandler.AddPayload(dialogMessage);


                if (header.ListOfAttachements != null)
                {
                    foreach (Attachements attachement in header.ListOfAttachements)
                    {
                        // Each attachment is wrapped and added exactly as in the external builder.
                        string b64Container = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
                        b64Container += attachement.Base64Container + "</Base64Container>";


                        dialogMessage = new MemoryStream(Encoding.UTF8.GetBytes(b64Container));
                        msgHeadHandler.AddDocumentTarget(null, null, null, "1");
                        msgHeadHandler.AddRefDocTarget(DateTime.Now, attachement.MsgType, null, attachement.MimeType, attachement.FileName);

                        msgHeadHandler.AddPayload(dialogMessage);
                    }
                }
                // The serialized message is read back as a UTF-8 string.
                var streamedKITHMessage = new StreamReader(msgHeadHandler.SerializeMessage(), Encoding.UTF8);
                return streamedKITHMessage.ReadToEnd();
            }
            catch (Exception caughtException)
            {
                // As in the external builder, only the inner message text survives.
                throw new Exception("Något gick fel när dialogen skickades till GALBEMEX. \n\r" + caughtException.Message);
            }
        }
    }
}
