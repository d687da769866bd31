/*
 * Tests building and reading the messages' XML: a referral (Remittance), its discharge-summary
 * reply (RemittanceResponse), and dialogue questions, notes and replies. Outgoing tests call
 * ToKITHXml, parse the result and check elements by namespace-qualified names. Incoming tests
 * Base64-encode XML into an ExternalMessage and let the receiving code read it back. Build and
 * Foresporsel share the dialogue setup: Build creates an external dialogue with a fixed sender,
 * recipient and patient, lets the test change it, and parses what it writes; Foresporsel picks out
 * the question element.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using Xunit;

namespace OPUS.Core.Tests
{
    public class RemittanceKithTests
    {
        [Fact]
        public void Remittance_built_as_KITH_referral_reads_back_as_the_message_service_imports_it()
        {
            // The default constructor provides a RemittanceInfo, which the following lines fill
            // field by field.
            var rem = new Remittance { MessageType = ExternalMessageTypesEnum.REMITTANCE_KITH };
            rem.RemittanceInfo.ServReq_ServType = "N";
            rem.RemittanceInfo.ServReq_IssueDate = new DateTime(2024, 3, 1);
            rem.RemittanceInfo.ServReq_ID = "42";
            rem.RemittanceInfo.PatientName = "Kari Nordmann";
            rem.RemittanceInfo.PatientSSN = "17058012345";
            rem.RemittanceInfo.PatientNumberType = "FNR";
            rem.RemittanceInfo.Cave = "Penicillin";
            // Diagnoses, copy recipients and attachments are given as empty collections rather
            // than left unset.
            rem.RemittanceInfo.Diagnosis = new Collection<Diagnosis>();
            var header = new MessageHeaderInfo
            {
                MessageOriginalRecipients = new ObservableCollection<MessageRecipients>
                {
                    new MessageRecipients { InstName = "Tannklinikk", InstOrgNo = "974600951", PersonName = "Ola Lege", PersonHerId = "4711" }
                },
                MessageCopyRecipients = new ObservableCollection<MessageRecipients>(),
                ListOfAttachements = new ObservableCollection<Attachements>()
            };

            string xml = rem.ToKITHXml(header);

            // as ExternalMessageController.ReceiveMessage hands it to RemittanceController.ImportRemittance
            var em = new ExternalMessage { XmlMessage = xml, MessageBase64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(xml)) };
            // The XML's own type is recognized as a remittance; the KITH type is then set by hand
            // before the reading Remittance is constructed from the message.
            Assert.Equal(ExternalMessageTypesEnum.Remittance, em.GetMessageType());
            em.MessageType = ExternalMessageTypesEnum.REMITTANCE_KITH;
            var read = new Remittance(em);

            var info = read.GetRemittanceInfoFromXml();
            Assert.Equal("Kari Nordmann", info.PatientName);
            Assert.Equal("17058012345", info.PatientSSN);
            // StartsWith is used because the CAVE read back may carry more text after the value
            // written.
            Assert.StartsWith("Penicillin", read.Cave);
            // The organization number is the original recipient's InstOrgNo, read after a Base64
            // round trip through ConvertBase64ToXml.
            Assert.Equal("974600951", new RemittanceController().GetOrganisationNumberFromXml(ExternalMessage.ConvertBase64ToXml(em.MessageBase64)));
        }
        [Fact]
        public void Remittance_response_built_as_KITH_discharge_summary_with_its_event_and_recipient()
        {
            var r = new RemittanceResponse { MessageType = ExternalMessageTypesEnum.REMITTANCE_RESPONSE, CAVE = "Penicillin", Findings = "", EarlierDiseases = "" };
            // The request's and the report's service types are both set to the same value.
            r.RemittanceInfo.ServReq_ServType = r.RemittanceInfo.ServRprt_ServType = "N";
            r.RemittanceInfo.ServReq_ID = "42";
            r.RemittanceInfo.PatientName = "Kari Nordmann";
            r.RemittanceInfo.CopyRecipients = new ObservableCollection<MessageRecipients>();
            r.Diagnosis = new ObservableCollection<Diagnosis>();
            r.Pharmaceuticals = new ObservableCollection<Medication>();
            r.MsgHeadInfo = new MessageHeaderInfo
            {
                MessageOriginalRecipients = new ObservableCollection<MessageRecipients>
                {
                    new MessageRecipients { InstName = "Legekontor", InstOrgNo = "974600951", InstTypeId = "ENH", PersonName = "Ola Lege", PersonTypeId = "HER" }
                },
                ListOfAttachements = new ObservableCollection<Attachements>()
            };

            // Parse throws on malformed output, so the build is also checked to give well-formed
            // XML.
            var xml = System.Xml.Linq.XDocument.Parse(r.ToKITHXml(r.MsgHeadInfo));
            Assert.Equal(ExternalMessageTypesEnum.RemittanceResponse, ExternalMessage.GetMessageTypeFromXml(xml.ToString()));
            // Every lookup below uses the root's namespace; unqualified names would match no
            // element.
            var ns = xml.Root.Name.Namespace;
            var rprt = xml.Root.Element(ns + "ServRprt");
            Assert.Equal("42", (string)rprt.Element(ns + "ServReq").Element(ns + "Id"));
            // The CAVE text is written as the Description of an Observation inside the report's
            // Event.
            Assert.Equal("Penicillin", (string)rprt.Element(ns + "Event").Element(ns + "InfItem").Element(ns + "Observation").Element(ns + "Description"));
            // The original recipient is written as the Requester, and Single fails unless exactly
            // one HCPerson is there.
            Assert.Equal("Ola Lege", (string)rprt.Element(ns + "Requester").Descendants(ns + "HCPerson").Single().Element(ns + "Name"));
        }

        // A received discharge summary gives the patient's regular GP (not the referring treater) and each copy recipient's
        // institution id (not its person's id).
        [Fact]
        public void Received_remittance_response_reads_its_GP_and_copy_recipients_institution()
        {
            // The report names two practitioners, one under Event and one as the patient's related
            // practitioner, and its copy destination holds an institution id beside its person's
            // id, so the assertions show which of each the reader takes.
            var xml = "<Message xmlns=\"http://www.kith.no/xmlstds/epikrise/2006-09-23\"><Type V=\"E\" DN=\"Epikrise\" /><ServRprt>" +
                      "<ServType V=\"N\" /><IssueDate V=\"2024-03-05T10:00:00\" /><Status V=\"F\" DN=\"Endelig\" />" +
                      "<ServReq><ServType V=\"N\" /><IssueDate V=\"2024-03-01T09:00:00\" /><Id>42</Id></ServReq>" +
                      "<Event><RelServProvider><Relation V=\"AHP\" /><HCP><HCProf><Name>Per Tannlege</Name></HCProf></HCP></RelServProvider></Event>" +
                      "<Patient><Name>Kari Nordmann</Name><OffId>17058012345</OffId><TypeOffId V=\"FNR\" />" +
                      "<PatRelHCP><Relation V=\"FLE\" /><HCP><HCProf><Name>Eva Fastlege</Name><Id>9144889</Id></HCProf></HCP></PatRelHCP></Patient>" +
                      "<CopyDest><Role V=\"COP\" /><HCP><Inst><Name>Legesenter</Name><Id>974600953</Id><TypeId V=\"ENH\" />" +
                      "<HCPerson><Name>Ola Lege</Name><Id>4713</Id><TypeId V=\"HER\" /></HCPerson></Inst></HCP></CopyDest>" +
                      "</ServRprt></Message>";
            // Only MessageBase64 is set; the constructor and GetDataFromXML read the message from
            // it.
            var received = new RemittanceResponse(new ExternalMessage { MessageType = ExternalMessageTypesEnum.REMITTANCE_RESPONSE, MessageBase64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(xml)) });

            var info = received.GetDataFromXML();

            Assert.Equal("Eva Fastlege", info.FastLegeName);
            Assert.Equal("974600953", info.CopyRecipients.Single().InstOrgNo);
        }
        [Fact]
        public void External_dialogue_note_with_attachment_builds_its_envelope()
        {
            var d = new Dialogue { MessageType = ExternalMessageTypesEnum.DIALOGUE_NOTE, MessageRoutingType = OPUS.BusinessLogic.MessageRoutingTypeEnum.EXTERNAL, Header = "Notat", MainContent = "Kontroll om 3 uker", PatientFirstName = "Kari", PatientLastName = "Nordmann", PatientIdent = "17058012345" };
            d.Sender = new MessageRecipients { InstName = "Tannklinikk", InstOrgNo = "974600951", PersonName = "Per Tannlege", PersonHerId = "4711" };
            d.MessageOriginalRecipients.Add(new MessageRecipients { InstName = "Legekontor", InstOrgNo = "974600952", PersonName = "Ola Lege", PersonHerId = "4712" });
            // A single attachment of message type "A" is passed in the header.
            var header = new MessageHeaderInfo { ListOfAttachements = new ObservableCollection<Attachements> { new Attachements { MsgType = "A", MimeType = "application/pdf", FileName = "bilde.pdf", Base64Container = "JVBERi0=" } } };

            var xml = System.Xml.Linq.XDocument.Parse(d.ToKITHXml(header, DialogueFormModesEnum.NEW));
            var ns = xml.Root.Name.Namespace;
            // A dialogue note goes out with DIALOG_NOTAT as its message type.
            Assert.Equal("DIALOG_NOTAT", (string)xml.Root.Element(ns + "MsgInfo").Element(ns + "Type").Attribute("V"));
            // The envelope holds one Document for the XML body followed by one for the attachment,
            // in that order, each with its RefDoc MsgType.
            Assert.Equal(new[] { "XML", "A" }, xml.Root.Elements(ns + "Document").Select(e => (string)e.Element(ns + "RefDoc").Element(ns + "MsgType").Attribute("V")));
        }

        // The dialogue window's request-type, purpose and note-type lists reach the message as KITHXmlHelper writes them: a
        // question's request type (1-4 under 9065, free text 5 under 8331 with its purpose under 9068), a note's topic (7321),
        // a reply's (9069).
        [Fact]
        public void External_dialogue_question_note_and_reply_carry_the_codes_the_window_offers()
        {
            // The codes come from the controller's own lists, so the test covers whatever those
            // lists contain.
            var lists = new DialogueController();
            foreach (var request in lists.GetDialogueRequestTypes())
                foreach (var purpose in lists.GetDialoguePurposeTypes())
                {
                    // Every request type is built with every purpose.
                    var q = Foresporsel(Build(ExternalMessageTypesEnum.DIALOGUE_QUESTION, d => { d.TypeForesp = request.Code; d.Formal = purpose.Code; }));
                    Assert.Equal(request.Code, (string)q.Element(q.Name.Namespace + "TypeForesp").Attribute("V"));
                    // The purpose element is written only for request type "5"; otherwise the
                    // null-conditional gives null when the element is absent.
                    Assert.Equal(request.Code == "5" ? purpose.Code : null, (string)q.Element(q.Name.Namespace + "Formål")?.Attribute("V"));
                }
            // Note topics are paired with DIALOGUE_NOTE and response topics with
            // DIALOGUE_RESPONSE, and each pair is built with request type "1".
            foreach (var topic in lists.GetNoteTypesForNote().Select(t => Tuple.Create(ExternalMessageTypesEnum.DIALOGUE_NOTE, t.Code))
                .Concat(lists.GetNoteTypesForResponse().Select(t => Tuple.Create(ExternalMessageTypesEnum.DIALOGUE_RESPONSE, t.Code))))
            {
                var xml = Build(topic.Item1, d => { d.TemaKodet = topic.Item2; d.TypeForesp = "1"; });
                // Single fails unless the message holds exactly one TemaKodet element, found by
                // local name.
                Assert.Equal(topic.Item2, (string)xml.Descendants().Single(e => e.Name.LocalName == "TemaKodet").Attribute("V"));
            }
        }

        // A received question gives its reply the request type's code, not its text: the reply's KITHXmlHelper parses it.
        [Fact]
        public void A_received_dialogue_question_is_read_with_its_request_type_code()
        {
            var xml = Build(ExternalMessageTypesEnum.DIALOGUE_QUESTION, d => { d.TypeForesp = "5"; d.Formal = "9"; });
            // The text is added as DN beside the code in V, so the reader must take the code from
            // V and the text from DN; both Foresporsel calls return the same element of the same
            // document.
            Foresporsel(xml).Element(Foresporsel(xml).Name.Namespace + "TypeForesp").SetAttributeValue("DN", "Fritekst");
            var received = new Dialogue { MessageBase64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(xml.ToString())) };
            // The dialogue is filled from its own MessageBase64 by passing itself as the argument.
            received.FromXmlToString(received);
            Assert.Equal(new[] { "5", "Fritekst" }, new[] { received.TypeForesp, received.TypeForespDN });
        }

        // A received patient's birth number with an individual number of 500-999 and year digits 00-39 is born in the 2000s.
        [Fact]
        public void A_received_patients_birth_number_from_the_2000s_reads_as_born_in_the_2000s()
        {
            // Traced: digits 1-6 give 01.05.10, digits 7-9 give 500; 500 lies in 500-999 and 10 in
            // 00-39, so the birth date is 1 May 2010.
            var xml = Build(ExternalMessageTypesEnum.DIALOGUE_QUESTION, d => { d.TypeForesp = "1"; d.PatientIdent = "01051050012"; });
            var received = new Dialogue { MessageBase64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(xml.ToString())) };
            received.FromXmlToString(received);
            Assert.Equal(new DateTime(2010, 5, 1), received.PatientBirthDate);
        }

        // The sender's address goes out with the sender's own city in the city field.
        [Fact]
        public void External_dialogue_carries_the_senders_city()
        {
            var xml = Build(ExternalMessageTypesEnum.DIALOGUE_QUESTION, d => { d.TypeForesp = "1"; d.Sender.InstAddress = "Strandgaten 1"; d.Sender.InstPostalCode = "5013"; d.Sender.InstCity = "Bergen"; });
            // Single fails unless there is exactly one Sender element with exactly one Address
            // inside it.
            var address = xml.Descendants().Single(e => e.Name.LocalName == "Sender").Descendants().Single(e => e.Name.LocalName == "Address");
            // The three address parts are read by name in the Address element's namespace and
            // compared in order.
            Assert.Equal(new[] { "Strandgaten 1", "5013", "Bergen" }, new[] { "StreetAdr", "PostalCode", "City" }.Select(n => (string)address.Element(address.Name.Namespace + n)));
        }

        // A received message's Base64 broken into lines (76 characters each) reads back whole.
        [Fact]
        public void A_received_message_with_line_broken_Base64_reads_back_whole()
        {
            var xml = Build(ExternalMessageTypesEnum.DIALOGUE_QUESTION, d => d.TypeForesp = "1");
            // InsertLineBreaks puts a line break every 76 characters; ConvertBase64ToXml must
            // decode despite them, and Root.Value compares the document's entire text content.
            var base64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(xml.ToString()), Base64FormattingOptions.InsertLineBreaks);
            Assert.Equal(xml.Root.Value, ExternalMessage.ConvertBase64ToXml(base64).Root.Value);
        }

        // A reply's header keeps a copy recipient that is a person only, with no department type.
        [Fact]
        public void Reply_header_keeps_a_copy_recipient_without_department_type()
        {
            // The copy recipient has person fields only, with no institution or department type,
            // and the header built from this RemittanceInfo must still keep it.
            var info = new RemittanceInfo { CopyRecipients = new ObservableCollection<MessageRecipients> { new MessageRecipients { PersonName = "Ola Lege", PersonId = "4712", PersonTypeId = "HPR" } } };
            Assert.Equal("Ola Lege", new MessageHeaderInfo(info).MessageCopyRecipients.Single().PersonName);
        }

        /// <summary>
        /// Builds an external dialogue of the given type with a fixed sender, one original
        /// recipient and a patient, applies the test's changes, and parses what ToKITHXml writes
        /// with a new, empty MessageHeaderInfo in NEW mode.
        /// </summary>
        private static System.Xml.Linq.XDocument Build(ExternalMessageTypesEnum type, Action<Dialogue> choose)
        {
            var d = new Dialogue { MessageType = type, MessageRoutingType = OPUS.BusinessLogic.MessageRoutingTypeEnum.EXTERNAL, Header = "Sp", MainContent = "Journal", PatientFirstName = "Kari", PatientLastName = "Nordmann", PatientIdent = "17058012345" };
            d.Sender = new MessageRecipients { InstName = "Tannklinikk", InstOrgNo = "974600951", PersonName = "Per Tannlege", PersonHerId = "4711" };
            d.MessageOriginalRecipients.Add(new MessageRecipients { InstName = "Legekontor", InstOrgNo = "974600952", PersonName = "Ola Lege", PersonHerId = "4712" });
            // The test's changes run after the defaults, so they override them, as with the
            // sender's address fields.
            choose(d);
            return System.Xml.Linq.XDocument.Parse(d.ToKITHXml(new MessageHeaderInfo(), DialogueFormModesEnum.NEW));
        }

        private static System.Xml.Linq.XElement Foresporsel(System.Xml.Linq.XDocument xml)
        {
            // Matches by local name so the namespace does not matter; Single throws unless exactly
            // one Foresporsel element exists.
            return xml.Descendants().Single(e => e.Name.LocalName == "Foresporsel");
        }
    }
}
