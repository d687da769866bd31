/*
 * Converts Samhandling XML streams into typed IMessage handlers, and asks messages to serialize
 * themselves back. A caller names the type as a string, as a MessageType, or not at all.
 * GetMessageTypeFromString maps strings, and the untyped paths use AutoDetectMessageType, which
 * reads the root namespace and, for a MsgHead envelope, the message name or the first payload.
 * Before dispatching, DeserializeMessage asks IsMsgHeadType whether a type that may travel inside
 * an envelope actually arrived wrapped; if so, it parses the stream as HODEMELDING instead. All
 * steps share the caller's stream, and IsMsgHeadType rewinds it to position 0 just before the
 * switch picks a handler.
 */
using System;
using System.IO;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning20;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.SMSLink;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding;
// using ...Messages.Legemiddelhandtering: no file declares it and nothing here uses it
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v16;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Pomelding_v15;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.BehandlerKrav;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJEkstrakt;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJCave;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJJournalnotat;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJLegemiddel;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ.EPJTilleggsinfo;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.EPJ;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MsgHead;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkRequest;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.KodeverkResponse;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseRequest;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.HendelseResponse;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokRequest;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Sysvak.SokResponse;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Vederlagstrekk;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Personer;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.IncomeRequest;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.TjenesteOversikt;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1
{
    /// <summary>
    /// Serializes and deserializes Samhandling messages
    /// </summary>
    public static class MessageSerializer
    {

        #region  Deserialize
        /// <summary>
        /// Deserializes XmlMessage into correct message class
        /// </summary>
        public static IMessage DeserializeMessage(string messageType, Stream xmlMessage, bool verifySchema)
        {
            // Some strings map to a MessageType that has no case in the switch, such as
            // "legemiddelhandtering", "sykmeld" or "ppt". For these the switch returns null, and
            // this overload turns that null into UnknownMessageTypeException carrying the caller's
            // original string. Strings that map to nothing throw earlier, inside
            // GetMessageTypeFromString.
            var result = DeserializeMessage(GetMessageTypeFromString(messageType), xmlMessage, verifySchema);
            if (result == null)
            {
                throw new UnknownMessageTypeException(messageType);
            }
            return result;
        }
        
        /// <summary>
        /// Deserializes a message and tries to autodetect its message-type using the namespace
        /// </summary>
        /// <exception cref="UnknownMessageTypeException">Thrown when no message type could be autodetected</exception>
        public static IMessage DeserializeMessageAutoDetect(Stream xmlMessage, bool verifySchema)
        {
            // Detection yields UNKNOWN in two cases: when no root namespace is found, or when the
            // namespace maps to nothing and the root is not a Medaxess element. That case throws
            // here instead of reaching the switch.
            var mt = AutoDetectMessageType(xmlMessage, verifySchema);
            if (mt == MessageType.UNKNOWN)
            {
              throw new UnknownMessageTypeException("Unable to autodetect message type");
            }
            // The detected type goes through the normal dispatch, including the envelope probe. A
            // MsgHead detected as DIALOGMELDING is turned back into HODEMELDING there. One
            // detected as LABSVAR stays LABSVAR, because LABSVAR is not in the probe's list.
            var retval = DeserializeMessage(mt, xmlMessage, verifySchema);
            if (retval == null)
            {
              throw new UnknownMessageTypeException("Deserialized message to null. Autodetected message type: " + mt.ToString());
            }
            return retval;
        }

        

        /// <summary>
        /// Deserializes XmlMessage into correct message class
        /// </summary>
        public static IMessage DeserializeMessage(MessageType mt, Stream xmlMessage, bool verifySchema)
        {
            // This overload drops the discard flag, so a Medaxess message that asks to be
            // discarded is still returned as a normal result. Callers that must honour that
            // request need the four-argument overload.
            return DeserializeMessage(mt, xmlMessage, verifySchema, out var _);
        }

        /// <summary>
        /// Deserializes XmlMessage into correct message class. Sets discardMessage to true if the message content indicates that
        /// the message should be discarded. The responsibility to act on this information lies with the caller.
        /// </summary>
        public static IMessage DeserializeMessage(MessageType mt, Stream xmlMessage, bool verifySchema, out bool discardMessage)
        {
            // Only the MEDAXESS case and the ANY case that detects Medaxess overwrite this flag,
            // so every other path returns with discardMessage false.
            discardMessage = false;
            // check contents
            if (IsMsgHeadType(mt, xmlMessage))
            {
                // Listed types may arrive either bare or wrapped in a MsgHead. When the root is a
                // MsgHead in the namespace the probe checks, the whole envelope goes to
                // MsgHeadHandler instead of the handler named by mt.
                mt = MessageType.HODEMELDING;
            }
            // deserialize message
            switch (mt)
            {
                case MessageType.APPREC:
                    return AppRecCommon.CreateHandler(xmlMessage, verifySchema);
                case MessageType.DIALOGMELDING:
                    return DialogmeldingHandler.CreateHandler(xmlMessage, verifySchema);
                case MessageType.INNLEGGELSESRAPPORT:
                    return new InnleggelsesrapportHandler(xmlMessage, verifySchema);
                case MessageType.KONSULTASJON:
                // No string in GetMessageTypeFromString yields KONSULTASJON, since "konsultasjon"
                // maps to HelseopplysningerTilLege. Both values share this handler, so either one
                // parses the same way.
                case MessageType.HelseopplysningerTilLege:
                    return new HelseopplysningerTilLegeHandler(xmlMessage, verifySchema);
                case MessageType.HelseopplysningerVedSoknad:
                // Likewise "helseopplysninger" maps to HelseopplysningerVedSoknad, and the
                // HELSEOPPLYSNINGER value is handled as a synonym here.
                case MessageType.HELSEOPPLYSNINGER:
                    return new HelseopplysningerVedSoknadHandler(xmlMessage, verifySchema);
                case MessageType.FRAVARSMELDING:
                    return new MeldingFravarHandler(xmlMessage, verifySchema);
                case MessageType.ORIENTERING_TJENESTETILBUD:
                    return new OrienteringOmTjenestetilbudHandler(xmlMessage, verifySchema);
                case MessageType.PASIENTLOGISTIKK:
                    return new PasientlogistikkHandler(xmlMessage, verifySchema);
                case MessageType.TVERRFAGLIG_EPIKRISE:
                    return new TverrfagligEpikriseHandler(xmlMessage, verifySchema);
                case MessageType.MEDISINSKE_OPPLYSNINGER:
                    return new MedisinskeOpplysningerHandler(xmlMessage, verifySchema);
                case MessageType.BEHANDLERKRAV:
                    return new BehandlerKravHandler(xmlMessage, verifySchema);
                case MessageType.HODEMELDING:
                    return new MsgHeadHandler(xmlMessage, verifySchema);
                case MessageType.MEDAXESS:
                    // Create sets discardMessage from the message content, and that value is what
                    // this method hands back to the caller.
                    return MedaxessHandler.Create(xmlMessage, verifySchema, out discardMessage);
                case MessageType.EPJTILLEGGSINFO:
                    return new EPJTilleggsinfoHandler(xmlMessage, verifySchema);
                case MessageType.EPIKRISE:
                    return EpikriseHandler.CreateHandler(xmlMessage, verifySchema);
                case MessageType.HENVISNING:
                    // One MessageType covers two referral schemas. A root namespace equal to this
                    // literal selects the newer handler; any other namespace, including none at
                    // all, falls through to HenvisningHandler.
                    if (MessageHandler.GetMessageNamespace(xmlMessage) == "http://ehelse.no/xmlstds/henvisning/2017-11-30")
                        return Henvisning20Handler.CreateHandler(xmlMessage, verifySchema);
                    else
                        return HenvisningHandler.CreateHandler(xmlMessage, verifySchema);
                case MessageType.REKVISISJON:
                    return new RekvisisjonHandler(xmlMessage, verifySchema);
                case MessageType.LABSVAR:
                    return LabsvarHandler.CreateHandler(xmlMessage, verifySchema);
                case MessageType.EPJLEGEMIDDEL:
                    return new EPJLegemiddelHandler(xmlMessage, verifySchema);
                case MessageType.SMSLINK:
                    // SMSLinkHandler takes no schema flag, so verifySchema has no effect for this
                    // type.
                    return new SMSLinkHandler(xmlMessage);
                case MessageType.EPJCAVE:
                    return new EPJCaveHandler(xmlMessage, verifySchema);
                case MessageType.EPJJOURNALNOTAT:
                    return new EPJJournalnotatHandler(xmlMessage, verifySchema);
                case MessageType.EPJEKSTRAKT:
                    return new EPJEkstraktHandler(xmlMessage, verifySchema);
                case MessageType.EPJMSGHEAD:
                    return new EPJMsgHeadHandler(xmlMessage, verifySchema);

                case MessageType.SYSVAKHENDELSEREQUEST:
                    return new SysvakHendelseRequestHandler(xmlMessage, verifySchema);
                case MessageType.SYSVAKHENDELSERESPONSE:
                    return new SysvakHendelseResponseHandler(xmlMessage, verifySchema);
                case MessageType.SYSVAKKODEVERKREQUEST:
                    return new SysvakKodeverkRequestHandler(xmlMessage, verifySchema);
                case MessageType.SYSVAKKODEVERKRESPONSE:
                    return new SysvakKodeverkResponseHandler(xmlMessage, verifySchema);
                case MessageType.SYSVAKSOKREQUEST:
                    return new SysvakSokRequestHandler(xmlMessage, verifySchema);
                case MessageType.SYSVAKSOKRESPONSE:
                    return new SysvakSokResponseHandler(xmlMessage, verifySchema);
                case MessageType.VEDERLAGSTREKK:
                   return new VederlagstrekkHandler(xmlMessage, verifySchema);
                case MessageType.INCOMEREQUEST:
                    return new IncomeRequestHandler(xmlMessage, verifySchema);
                case MessageType.PERSONER:
                    return new PersonerHandler(xmlMessage, verifySchema);
                case MessageType.TJENESTEOVERSIKT:
                    return new TjenesteOversiktHandler(xmlMessage, verifySchema);
                case MessageType.ANY:
                   // Medaxess is checked first because DeserializeMessageAutoDetect goes through
                   // the overload without an out flag; routing Medaxess here keeps its discard
                   // request visible. Every other type is detected a second time inside
                   // DeserializeMessageAutoDetect, which throws rather than returning null when
                   // detection or parsing yields nothing.
                   if (AutoDetectMessageType(xmlMessage, verifySchema) == MessageType.MEDAXESS)
                       return MedaxessHandler.Create(xmlMessage, verifySchema, out discardMessage);
                   return DeserializeMessageAutoDetect(xmlMessage, verifySchema);
                default:
                    // Reached by UNKNOWN and by mapped types with no case above, such as
                    // LEGEMIDDELHANDTERING, SOMO_MAMMA, NPRUTVEKSLING, SYKMELD and PPT_PDF. The
                    // null is left for the caller, or for the string overload, to turn into an
                    // exception.
                    return null;
            }
        }

        #endregion

        /// <summary>
        /// Maps a message type name to MessageType without regard to case. Many names collapse onto
        /// one type, such as the dialog_ and svar_ families. The method never returns UNKNOWN,
        /// because any unmapped string throws.
        /// </summary>
        public static MessageType GetMessageTypeFromString(string messageType)
        {
            // Null and empty both throw with a placeholder text, since there is no name to report.
            if (String.IsNullOrEmpty(messageType))
                throw new UnknownMessageTypeException("<messagetype null or empty>");

            // Lower-casing makes matching independent of the caller's casing: "Dialog_Svar"
            // becomes "dialog_svar" and returns DIALOGMELDING, and "SVAR_MBIO" returns LABSVAR.
            switch (messageType.ToLower())
            {
                case "henvisning":
                    return MessageType.HENVISNING;
                case "epikrise":
                    return MessageType.EPIKRISE;
                case "dialog_foresporsel":
                case "dialog_avvik":
                case "dialog_notat":
                case "dialog_svar":
                case "dialog_innbygger_ekontakt":
                case "dialog_innbygger_digitalbruker":
                case "dialog_innbygger_timereservasjon":
                case "dialog_innbygger_test":
                case "dialog_innbygger_tjenesteoversikt":
                case "dialogmelding":
                    return MessageType.DIALOGMELDING;
                case "hodemelding":
                    return MessageType.HODEMELDING;
                case "apprec":
                    return MessageType.APPREC;
                case "svar_cyt":
                case "svar_kkl":
                case "svar_norrador":
                case "svar_hist":
                case "svar_mbio":
                case "labsvar":
                    return MessageType.LABSVAR;
                case "orientering_tjenestetilbud":
                    return MessageType.ORIENTERING_TJENESTETILBUD;
                case "konsultasjon":
                case "konsultasjon_lege":
                case "helseopplysninger_lege":
                    return MessageType.HelseopplysningerTilLege;
                case "overf_helseopp":
                case "overforing_medisinske_opplysninger":
                case "medisinske_opplysninger":
                    return MessageType.MEDISINSKE_OPPLYSNINGER;
                case "tverrfaglig_epikrise":
                case "utskrivningsrapport":
                    return MessageType.TVERRFAGLIG_EPIKRISE;
                case "innleggelsesrapport":
                    return MessageType.INNLEGGELSESRAPPORT;
                case "legemiddelhandtering":
                    return MessageType.LEGEMIDDELHANDTERING;
                case "fravarsmelding":
                    return MessageType.FRAVARSMELDING;
                case "helseopplysninger":
                case "helseoppl_soknad":
                    return MessageType.HelseopplysningerVedSoknad;
                case "log_innlagt":
                case "log_avmelding":
				case "log_utskrevet":
				case "log_dod":
				case "log_utskrivningsklar":
                case "pasientlogistikk":
                    return MessageType.PASIENTLOGISTIKK;
                case "medaxess":
                    return MessageType.MEDAXESS;
                case "smslink":
                    return MessageType.SMSLINK;                
                // The EPJ extract names resolve to EPJMSGHEAD rather than EPJEKSTRAKT. This
                // matches what AutoDetectMessageType returns for a MsgHead whose message name is
                // EPJ-EKSTRAKT or EPJ-EKSTRAKT_SUMO.
                case "epjmsghead":
                case "epj-ekstrakt":
                case "epj-ekstrakt_sumo":
                    return MessageType.EPJMSGHEAD;

                // All of these abbreviations resolve to BEHANDLERKRAV; AutoDetectMessageType
                // likewise maps a MsgHead named POM to this type.
                case "behandlerkrav":
                case "fom":
                case "kom":
                case "hom":
                case "lom":
                case "tom":
                case "psom":
                case "prom":
                    return MessageType.BEHANDLERKRAV;
                case "kodeverkrequest":
                    return MessageType.SYSVAKKODEVERKREQUEST;
                case "kodeverkresponse":
                    return MessageType.SYSVAKKODEVERKRESPONSE;
                case "hendelserequest":
                    return MessageType.SYSVAKHENDELSEREQUEST;
                case "hendelseresponse":
                    return MessageType.SYSVAKHENDELSERESPONSE;
                case "sokrequest":
                    return MessageType.SYSVAKSOKREQUEST;
                case "sokresponse":
                    return MessageType.SYSVAKSOKRESPONSE;
                case "any":
                    return MessageType.ANY;
                case "innrapportering_trekk":
                case "innrapportering_trekk_retur":
                    return MessageType.VEDERLAGSTREKK;
                case "somo_mamma":
                    return MessageType.SOMO_MAMMA;
                case "nprutveksling":
                    return MessageType.NPRUTVEKSLING;
                case "sykmeld":
                    return MessageType.SYKMELD;
                case "inntektinformasjon":
                case "inntektsforesporsel":
                    return MessageType.INCOMEREQUEST;
                case "ppt":
                    return MessageType.PPT_PDF;
            // The exception carries the original string, not the lower-cased one.
            default:
                    throw new UnknownMessageTypeException(messageType);
            }            
        }

        /// <summary>
        /// Tries to find message type from the namespace of the message.
        /// Note that the namespace can be used for multiple types of messages.
        /// </summary>
        public static MessageType AutoDetectMessageType(Stream xmlMessage, bool verifySchema)
        {
            // A null namespace ends detection at once as UNKNOWN, and skips the Medaxess root-name
            // check further down.
            var ns = MessageHandler.GetMessageNamespace(xmlMessage);
            if (ns == null)
            {
                return MessageType.UNKNOWN;
            }
            // Namespaces supplies the first guess. Only a HODEMELDING result triggers the envelope
            // inspection below, and only an UNKNOWN result triggers the Medaxess probe.
            var messageType = Namespaces.GetNamespaceMessageType(ns);
            if (messageType == MessageType.HODEMELDING)
            {
                // get handler
                var handler = new MsgHeadHandler(xmlMessage, verifySchema);
                // The handler is positioned on the message-info section before GetMsgInfo reads
                // it, and StepOut below leaves that section before the payloads are counted. Only
                // the message name is kept from GetMsgInfo.
                handler.TargetMsgInfo();
                // get message-type
                handler.GetMsgInfo(out string messageName, out string _, out DateTime _, out string _, out string _, out string _, out string _, out string _, out string _);
                // For these names the envelope decides the type regardless of its payloads,
                // compared without regard to case. A MsgHead named "epj-ekstrakt" returns
                // EPJMSGHEAD, and one named "pom" returns BEHANDLERKRAV.
                switch (messageName.ToUpper())
                {
                    case "EPJ-EKSTRAKT_SUMO":
                    case "EPJ-EKSTRAKT":
                        return MessageType.EPJMSGHEAD;
                    case "POM":
                        return MessageType.BEHANDLERKRAV;
                }
                // Any other name leaves the type to the payloads. An envelope with no payloads, or
                // whose first payload comes back null, is reported as a plain HODEMELDING.
                handler.StepOut();
                // return hodemelding if no payload
                if (handler.PayloadCount==0) 
                {
                    return MessageType.HODEMELDING; 
                }
                // get message-type of payload (recursive attempt)
                handler.GetPayloadAtIndex(0, out MemoryStream payload);
                if (payload == null)
                {
                    return MessageType.HODEMELDING;
                }
                // Only the first payload is examined, under the same rules, so a nested envelope
                // is inspected in turn. For example, a first payload whose namespace maps to
                // LABSVAR makes the result LABSVAR. An unrecognised payload that is not a Medaxess
                // root makes it HODEMELDING.
                var messageTypeInMessageType = AutoDetectMessageType(payload, verifySchema);
                // return payload message-type or hodemelding if recursive attempt fails
                if (messageTypeInMessageType == MessageType.UNKNOWN)
                {
                    return MessageType.HODEMELDING;
                }
                return messageTypeInMessageType;
            }
            // Special case for Medaxess
            if ((messageType == MessageType.UNKNOWN) && (IsMedaxessMessageType(xmlMessage)))
            {
                // Medaxess is recognised by root element name, not by namespace, and only after
                // the namespace lookup gave UNKNOWN, so a recognised namespace always takes
                // precedence.
                return MessageType.MEDAXESS;
            }
            // Return detected message type
            return messageType;
        }

        #region  Serialize
        /// <summary>
        /// Serializes an IMessage object into xml and outputs it as a stream
        /// </summary>
        public static void SerializeMessage(IMessage message, out MemoryStream xmlMessage)
        {
            // The message object builds the stream itself; this method only returns it through the
            // out parameter.
            xmlMessage = message.SerializeMessage();
        }

        #endregion        
        
        /// <summary>
        /// Answers from the type name alone, without reading any message. The previewable set is
        /// separate from the deserialize switch: BEHANDLERKRAV, VEDERLAGSTREKK and the Sysvak types
        /// can be deserialized but report false here.
        /// </summary>
        public static bool SupportsPreview(string messageType)
        {
            MessageType msgType;
            try
            {
                msgType = GetMessageTypeFromString(messageType);
            }
            catch
            {
                // Any exception from the mapping, from a null, empty or unknown name, means no
                // preview rather than an error.
                return false;
            }

            // For example, "konsultasjon" maps to HelseopplysningerTilLege and returns true, "pom"
            // maps to BEHANDLERKRAV and returns false, and "sykmeld" maps to SYKMELD and also
            // returns false.
            switch (msgType)
            {
                case MessageType.HENVISNING:
                case MessageType.EPIKRISE:
                case MessageType.DIALOGMELDING:
                case MessageType.HODEMELDING:
                case MessageType.APPREC:
                case MessageType.INNLEGGELSESRAPPORT:
                case MessageType.KONSULTASJON:
                case MessageType.LEGEMIDDELHANDTERING:
                case MessageType.FRAVARSMELDING:
                case MessageType.ORIENTERING_TJENESTETILBUD:
                case MessageType.MEDISINSKE_OPPLYSNINGER:
                case MessageType.PASIENTLOGISTIKK:
                case MessageType.TVERRFAGLIG_EPIKRISE:
                case MessageType.LABSVAR:
                case MessageType.SMSLINK:
                case MessageType.MEDAXESS:
                case MessageType.EPJEKSTRAKT:
                case MessageType.EPJCAVE:
                case MessageType.EPJJOURNALNOTAT:
                case MessageType.EPJLEGEMIDDEL:
                case MessageType.EPJTILLEGGSINFO:              
                case MessageType.EPJMSGHEAD:
                case MessageType.HelseopplysningerTilLege:
                case MessageType.HelseopplysningerVedSoknad:
                case MessageType.HELSEOPPLYSNINGER:
                case MessageType.REKVISISJON:
                case MessageType.INCOMEREQUEST:
                    return true;
            }
            return false;
        }

        // method for detecting medaxess messages
        private static bool IsMedaxessMessageType(Stream xmlMessage)
        {
            // Peeks at the root element name and accepts MAMESSAGE or BOOKINGMESSAGE in any
            // casing. A read failure counts as not Medaxess. The finally block rewinds the stream
            // on every exit, so the next reader starts at the beginning.
            try
            {
                var xmlr = MessageHandler.GetMessageElement(xmlMessage);
                if ((xmlr.Name.ToUpper() == "MAMESSAGE") || (xmlr.Name.ToUpper() == "BOOKINGMESSAGE"))
                {
                    return true;
                }
            }
            catch
            {
                return false;
            }
            finally
            {
                //make sure we always are back to the start of stream
                xmlMessage.Position = 0;
            }
            return false;
        }

        // msghead(payload) first element
        private static bool IsMsgHeadType(MessageType mt, Stream xmlMessage)
        {
            try
            {
                // Only the listed types are probed for an envelope. For the rest, the default
                // branch returns false without reading, though the finally block still rewinds the
                // stream.
                switch (mt)
                {
                    case MessageType.DIALOGMELDING:
                    case MessageType.INNLEGGELSESRAPPORT:
                    case MessageType.KONSULTASJON:
                    case MessageType.FRAVARSMELDING:
                    case MessageType.ORIENTERING_TJENESTETILBUD:
                    case MessageType.MEDISINSKE_OPPLYSNINGER:
                    case MessageType.PASIENTLOGISTIKK:
                    case MessageType.TVERRFAGLIG_EPIKRISE:
                    case MessageType.BEHANDLERKRAV:
                    case MessageType.SYSVAKHENDELSEREQUEST:
                    case MessageType.SYSVAKHENDELSERESPONSE:
                    case MessageType.SYSVAKKODEVERKREQUEST:
                    case MessageType.SYSVAKKODEVERKRESPONSE:
                    case MessageType.SYSVAKSOKREQUEST:
                    case MessageType.SYSVAKSOKRESPONSE:
                    case MessageType.HelseopplysningerTilLege:
                    case MessageType.HelseopplysningerVedSoknad:
                    case MessageType.HELSEOPPLYSNINGER:
                    case MessageType.VEDERLAGSTREKK:
                    case MessageType.INCOMEREQUEST:
                    case MessageType.PPT_PDF:
                    case MessageType.TJENESTEOVERSIKT:
                    break;
                    // no value type messages, no need to check
                    default:                        
                        return false;
                }
                // Rewinding before the read makes the result independent of wherever earlier steps
                // left the stream.
                xmlMessage.Position = 0;
                var xmlr = MessageHandler.GetMessageElement(xmlMessage);
                // Both the local name and the namespace must match. A MsgHead element in another
                // namespace, or a root of any other name, yields false, and mt is kept.
                return (xmlr.LocalName == "MsgHead") && (xmlr.NamespaceURI == "http://www.kith.no/xmlstds/msghead/2006-05-24");
            }
            catch
            {
                // Malformed or unreadable input counts as not wrapped, so DeserializeMessage keeps
                // mt unchanged.
                return false;
            }
            finally
            {
                // For a listed type, a null stream ends as false: the Position assignment inside
                // try throws, the catch returns false, and this check skips the rewind.
                if (xmlMessage!=null) xmlMessage.Position = 0;
            }

        }
    }
}
