// The dialogue-message builders of KITHXmlHelper, moved here unchanged from KITHXmlHelper.cs: they build
// the message through 037's MsgHeadHandler, which waits for 037's MessageSerializer (its handlers' XML classes are
// not in the first commit). Left out of the build until then (see the project file).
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
                var dialogHandler = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.DialogmeldingHandler();
                dialogHandler.CreateDialogmelding();

                // MessageTypeToInt is compared as 3, 5 and 4 to choose the note code passed to
                // AddNotatTarget. Any other value adds no note target.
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
                    // TypeForesp must parse as an integer. A null or non-numeric value throws
                    // here, and the catch below turns it into the send failure. Values above 5 add
                    // no request target.
                    if (int.Parse(dialogue.TypeForesp) < 5)
                    {
                        // Vi förväntar Journalföring.
                        if (dialogue.MessageType == ExternalMessageTypesEnum.DIALOGUE_RESPONSE)
                        {
                            // A response takes its request text from TekstNotatInnehold rather
                            // than MainContent.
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
                // Only notes get the role-related note target with the healthcare person's name,
                // and this must follow the content targets added above.
                if (dialogue.MessageType == ExternalMessageTypesEnum.DIALOGUE_NOTE)
                {
                    dialogHandler.AddRollerRelatertNotatTarget();
                    dialogHandler.AddHCPTarget(null, null, dialogue.HCPLastName, dialogue.HCPMiddleName, dialogue.HCPFirstName);
                }
                // The dialogue body is serialised before the header is built, because the header
                // takes it as its first payload.
                var dialogMessage = dialogHandler.SerializeMessage();

                var msgHeadHandler = new Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead.MsgHeadHandler();

                // If comment has refernce to conversation id
                if (!string.IsNullOrEmpty(dialogue.RemittanceResponseExternalMessageId))
                {
                    msgHeadHandler.AddMsgInfoTarget(dialogue.MessageTypeToString(dialogue), null, null, null, dialogue.RemittanceResponseExternalMessageId, dialogue.RefToConversationGUID.ToString());
                }

                // Check mode and address the message header accordingly.
                switch (mode)
                {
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

                // The handler works like a cursor. Each Add...Target call descends into a new
                // node, and StepOut returns one level, so the order of Target, Add and StepOut
                // calls decides the nesting of the header.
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
                    //Avsändare
                    msgHeadHandler.AddOrganisationTarget(dialogue.Sender.InstName);
                    if (!string.IsNullOrEmpty(dialogue.Sender.InstOrgNo))
                    {
                        msgHeadHandler.AddOrgIdent(dialogue.Sender.InstOrgNo, "ENH");
                    }
                    msgHeadHandler.AddHCPTarget(null, null, words[words.Length - 1].ToString(), GetMiddleName(words), words[0].ToString());

                    if (!string.IsNullOrEmpty(dialogue.Sender.InstAddress) && !string.IsNullOrEmpty(dialogue.Sender.InstCity) && !string.IsNullOrEmpty(dialogue.Sender.InstPostalCode))
                    {
                        msgHeadHandler.AddAddress("H", dialogue.Sender.InstAddress, dialogue.Sender.InstPostalCode, dialogue.Sender.InstAddress);
                    }

                    if (dialogue.MessageRoutingType == MessageRoutingTypeEnum.INTERNAL && !string.IsNullOrEmpty(dialogue.Sender.PersonId))
                    {
                        msgHeadHandler.AddPersonIdent(dialogue.Sender.PersonHerId, "XXX");
                    }
                    else if (dialogue.MessageRoutingType == MessageRoutingTypeEnum.EXTERNAL && !string.IsNullOrEmpty(dialogue.Sender.PersonHerId))
                    {
                        msgHeadHandler.AddPersonIdent(dialogue.Sender.PersonHerId, "HER");
                    }

                    // Leaves the healthcare person node so the department below is added as a
                    // sibling organisation, not inside the person.
                    msgHeadHandler.StepOut();

                    //Avdelning
                    msgHeadHandler.AddOrganisationTarget(dialogue.Sender.DepartmentName);
                    if (!string.IsNullOrEmpty(dialogue.Sender.DepartmentId))
                    {
                        msgHeadHandler.AddOrgIdent(dialogue.Sender.DepartmentId, "HER");
                    }
                }

                // Leaves the sender organisation before switching to the receiver. This assumes
                // the sender branch left the cursor one level below the sender.
                msgHeadHandler.StepOut();
                msgHeadHandler.TargetReceiver();

                // Every original recipient is written under the receiver. A service recipient is
                // added as department plus service, and any other recipient as institution,
                // optional person and optional department.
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
                        // The recipient's organisation number is always added with type "ENH",
                        // even when it is empty. The sender adds it only when it is present.
                        msgHeadHandler.AddOrgIdent(recipient.InstOrgNo, "ENH");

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
                                // An external recipient's person ident uses the PersonTypeId when
                                // one is given and falls back to "HER" otherwise.
                                msgHeadHandler.AddPersonIdent(recipient.PersonHerId, string.IsNullOrEmpty(recipient.PersonTypeId) ? "HER" : recipient.PersonTypeId);
                            }

                            // Stepping out only happens when a person was added, so the department
                            // that follows sits beside the person, inside the institution.
                            msgHeadHandler.StepOut();
                        }
                        //Mottagare Avdelning
                        if (!string.IsNullOrEmpty(recipient.DepartmentId))
                        {
                            msgHeadHandler.AddOrganisationTarget(recipient.DepartmentName);
                            msgHeadHandler.AddOrgIdent(recipient.DepartmentId, recipient.DepartmentTypeId);
                        }
                    }
                }

                // Patient and document targets go under MsgInfo, after sender and receiver are
                // complete.
                msgHeadHandler.TargetMsgInfo();
                //Patient och refDoc
                msgHeadHandler.AddPatientTarget(dialogue.PatientLastName, "", dialogue.PatientFirstName);

                if (!string.IsNullOrEmpty(dialogue.PatientIdent))
                {
                    msgHeadHandler.AddPersonIdent(dialogue.PatientIdent, "FNR");
                }

                //Rubrik på dialogen
                msgHeadHandler.AddDocumentTarget(null, dialogue.Header, null, null, null);
                // The first RefDoc is the XML dialogue body, stamped with the local time of
                // sending.
                msgHeadHandler.AddRefDocTarget(DateTime.Now, "XML");

                msgHeadHandler.AddPayload(dialogMessage);


                if (header.ListOfAttachements != null)
                {
                    foreach (Attachements attachement in header.ListOfAttachements)
                    {
                        // Each attachment is wrapped in a Base64Container document.
                        // Base64Container must already hold base64 text, because it is
                        // concatenated without escaping.
                        string b64Container = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
                        b64Container += attachement.Base64Container + "</Base64Container>";


                        // The dialogMessage variable is reused for each attachment stream. The
                        // dialogue payload has already been added at this point.
                        dialogMessage = new MemoryStream(Encoding.UTF8.GetBytes(b64Container));
                        // Each attachment gets its own document and RefDoc entry, carrying its
                        // message type, MIME type and file name, followed by its payload.
                        msgHeadHandler.AddDocumentTarget(null, null, null, "1");
                        msgHeadHandler.AddRefDocTarget(DateTime.Now, attachement.MsgType, null, attachement.MimeType, attachement.FileName);

                        msgHeadHandler.AddPayload(dialogMessage);
                    }
                }
                // The serialised header is read back as UTF-8 text, and this text is the method's
                // result.
                var streamedKITHMessage = new StreamReader(msgHeadHandler.SerializeMessage(), Encoding.UTF8);
                return streamedKITHMessage.ReadToEnd();
            }
            catch (Exception caughtException)
            {
                // Every failure while building the message is rethrown with only the inner message
                // appended.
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

                switch (mode)
                {
                    // NEW and SAVED_NOT_SEND share one case and send no parent or conversation
                    // reference.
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

                    if (!string.IsNullOrEmpty(dialogue.Sender.InstAddress) && !string.IsNullOrEmpty(dialogue.Sender.InstAddress) && !string.IsNullOrEmpty(dialogue.Sender.InstPostalCode))
                    {
                        msgHeadHandler.AddAddress("H", dialogue.Sender.InstAddress, dialogue.Sender.InstPostalCode, dialogue.Sender.InstAddress);
                    }

                    if (!string.IsNullOrEmpty(dialogue.Sender.PersonHerId))
                    {
                        msgHeadHandler.AddPersonIdent(dialogue.Sender.PersonHerId, "XXX");
                    }

                    msgHeadHandler.StepOut();

                    //Avdelning
                    msgHeadHandler.AddOrganisationTarget(dialogue.Sender.DepartmentName);
                    if (!string.IsNullOrEmpty(dialogue.Sender.DepartmentId))
                    {
                        // Internal departments are identified with "LOK" instead of "HER".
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
                            // Internal recipients always get a person ident of type "XXX" from
                            // PersonHerId, even when it is empty.
                            msgHeadHandler.AddPersonIdent(recipient.PersonHerId, "XXX");

                            msgHeadHandler.StepOut();
                        }
                        //Mottagare Avdelning
                        if (!string.IsNullOrEmpty(recipient.DepartmentActorId))
                        {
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
                    // The patient ident type comes from the dialogue rather than being fixed to
                    // "FNR" as in the external variant.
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
                        string b64Container = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
                        b64Container += attachement.Base64Container + "</Base64Container>";


                        dialogMessage = new MemoryStream(Encoding.UTF8.GetBytes(b64Container));
                        msgHeadHandler.AddDocumentTarget(null, null, null, "1");
                        msgHeadHandler.AddRefDocTarget(DateTime.Now, attachement.MsgType, null, attachement.MimeType, attachement.FileName);

                        msgHeadHandler.AddPayload(dialogMessage);
                    }
                }
                var streamedKITHMessage = new StreamReader(msgHeadHandler.SerializeMessage(), Encoding.UTF8);
                return streamedKITHMessage.ReadToEnd();
            }
            catch (Exception caughtException)
            {
                throw new Exception("Något gick fel när dialogen skickades till GALBEMEX. \n\r" + caughtException.Message);
            }
        }

    }
}
