/*
 * Holds a dialogue message exchanged with other healthcare parties and turns its base64-encoded
 * XML payload into flat properties for display and validation. A new instance either starts a
 * fresh outgoing question or copies the common fields of an existing ExternalMessage.
 * FromXmlToString decodes MessageBase64 through ConvertBase64ToXml, which strips namespaces and
 * comment lines. It then walks the Sender, Receiver, Patient, Foresporsel, Notat, ConversationRef
 * and RefDoc elements and copies their values into the properties. The validation and description
 * getters call it lazily while a key field is still null, so reading them is enough to populate
 * the object. ToKITHXml goes the other way, handing the object to KITHXmlHelper according to its
 * routing type.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.Enums;
using System.Xml.Linq;
using System.IO;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Entities
{
    public partial class Dialogue : ExternalMessage
    {
        #region Properties

        public string RemittanceResponseExternalMessageId { get; set; }

        public DialogueStatusEnum DialogueStatus { get; set; }

        public ObservableCollection<MessageRecipients> MessageCopyRecipients { get; set; }

        public ObservableCollection<MessageRecipients> MessageOriginalRecipients { get; set; }

        public ObservableCollection<Attachements> ListOfAttachements { get; set; }
        
        /// <summary>
        /// Stays null until FromXmlToString finds at least one attachment, then becomes true;
        /// nothing in this class sets it to false.
        /// </summary>
        public bool? HasAttachments { get; set; }

        /// <summary>
        /// Filled by FromXmlToString. The getters below treat a null Sender.InstName as "not parsed
        /// yet" and trigger that parse; both constructors assign a new MessageRecipients here.
        /// </summary>
        public MessageRecipients Sender { get; set; }

        // General Info
        public string Header { get; set; }
        /// <summary>
        /// Holds the Sporsmal text of a Foresporsel, or the Notat's TekstNotatInnhold when the
        /// message also has a Notat, since the Notat step runs later and overwrites it.
        /// </summary>
        public string MainContent { get; set; }
        public string Sporsmal { get; set; }
        /// <summary>
        /// Takes the Notat's Merknad and falls back to its Tema text when Merknad is missing or
        /// empty.
        /// </summary>
        public string SubContent { get; set; }

        public string TekstNotatInnehold { get; set; }
        public string TypeForespDN { get; set; }
        public string TypeForesp { get; set; }
        /// <summary>
        /// TemaKodet and TemaKodetDN receive the V and DN attributes of the Notat's TemaKodet
        /// element.
        /// </summary>
        public string TemaKodet { get; set; }
        public string TemaKodetDN { get; set; }
        public string Tema { get; set; }
        public string Formal { get; set; }
        /// <summary>
        /// RoleToPatient and RoleToNote are filled in a step whose errors are swallowed, so they
        /// keep their previous values when that step fails.
        /// </summary>
        public string RoleToPatient{ get; set; }
        public string RoleToNote { get; set; }


        /// <summary>
        /// Filled from the HealthcareProfessional under a Notat's RollerRelatertNotat; as the
        /// mapping in FromXmlToString is written, this field gets FamilyName and HCPLastName gets
        /// GivenName.
        /// </summary>
        public string HCPFirstName { get; set; }
        public string HCPMiddleName { get; set; }
        public string HCPLastName { get; set; }
        public string RefToParentToXML { get; set; }
        public string RefToConversationToXML { get; set; }
        /// <summary>
        /// RefToParentFromXML and RefToConversationFromXML are copied as text from ConversationRef,
        /// on the instance that runs FromXmlToString.
        /// </summary>
        public string RefToParentFromXML { get; set; }
        public string RefToConversationFromXML { get; set; }

        // Service / hospital
        public string ReceiverServiceName { get; set; }
        /// <summary>
        /// Set only when the receiver's second organisation is recognised as a service.
        /// </summary>
        public string ReceiverServiceHerIdNumber { get; set; }
        
        // Hospital
        public string ReceiverInstName { get; set; }
        public string ReceiverInstNumber { get; set; }
        public string ReceiverInstTypeID { get; set; }

        // Department
        public string ReceiverDepartmentName { get; set; }
        public string ReceiverDepartmentHerId { get; set; }
        public string ReceiverDepartmentActorId { get; set; }
        /// <summary>
        /// Starts as the first receiver organisation's TypeId V. It is then replaced by the second
        /// organisation's TypeId, or by "Her" when that organisation is a service.
        /// </summary>
        public string ReceiverDepartmentTypeId { get; set; }

        // Foritsatte behandling
        public string ReceiverTreaterName { get; set; }
        public string ReceiverTreaterHerId { get; set; }
        /// <summary>
        /// Receives the same Ident Id as ReceiverTreaterHerId.
        /// </summary>
        public string ReceiverTreaterId { get; set; }
        public string ReceiverTreaterTypeId { get; set; }
        /// <summary>
        /// Address fields come from the Address of the Organisation directly under Receiver; the
        /// last such element wins.
        /// </summary>
        public string ReceiverAddress { get; set; }
        public string ReceiverPostalCode { get; set; }
        public string ReceiverCity { get; set; }

        // Patient
        public string PatientFirstName { get; set; }
        public string PatientLastName { get; set; }
        /// <summary>
        /// DateTime.MinValue means "unknown". The PatientIdent getter and the FNR/SEF derivation in
        /// FromXmlToString both test for it.
        /// </summary>
        public DateTime PatientBirthDate { get; set; }
        /// <summary>
        /// The part of the ident after the birth date, derived in FromXmlToString when no value is
        /// set yet.
        /// </summary>
        public string PatientSSN { get; set; }
        /// <summary>
        /// A null value marks a message that has not been parsed, and the patient getters use it to
        /// trigger FromXmlToString; the parse handles FNR and SEF specially.
        /// </summary>
        public string PatinetTypeId { get; set; }
        /// <summary>
        /// Shows the first six characters of PatientIdent, a space, then PatientSSN. A null
        /// PatientIdent, or one shorter than six characters, throws from Substring.
        /// </summary>
        public string PatientDispalyedPersonalNr { get { return PatientIdent.Substring(0, 6) + " " + PatientSSN; } }
   
        /// <summary>
        /// Backing field for PatientIdent; null means no ident was assigned, so the getter may
        /// build one.
        /// </summary>
        string patientIdent;
        public string PatientIdent
        {
            get
            {
                // While no ident was assigned and a birth date is known, builds one as ddMMyy
                // followed by PatientSSN: 9 November 2001 gives "091101" and then the SSN. Once a
                // value is assigned, even "", that value is returned instead, and with neither the
                // result is null.
                if (patientIdent == null && PatientBirthDate != DateTime.MinValue)
                {
                    return PatientBirthDate.Day.ToString().PadLeft(2, '0')
                        + PatientBirthDate.Month.ToString().PadLeft(2, '0')
                        + PatientBirthDate.Year.ToString().Substring(2, 2)
                        + PatientSSN;
                }
                else return patientIdent;
            }
            set { patientIdent = value; }
        }

        #endregion
        #region Constructors

        /// <summary>
        /// Starts a new outgoing dialogue question with a fresh GUID, the current local time,
        /// NOT_SENT status and an empty ErrorMessage. The recipient and attachment collections
        /// start empty, so callers can add to them without null checks.
        /// </summary>
        public Dialogue()
        {
            MessageGUID = Guid.NewGuid();
            ErrorMessage = string.Empty;
            MessageDate = DateTime.Now;
            MessageDirection = MessageDirectionEnum.O;
            MessageStatus = MessageStatusEnum.NOT_SENT;
            MessageType = ExternalMessageTypesEnum.DIALOGUE_QUESTION;
            DialogueStatus = DialogueStatusEnum.NOT_SET;
            MessageOriginalRecipients = new ObservableCollection<MessageRecipients>();
            MessageCopyRecipients = new ObservableCollection<MessageRecipients>();
            ListOfAttachements = new ObservableCollection<Attachements>();
            Sender = new MessageRecipients();
        }

        /// <summary>
        /// Copies the shared ExternalMessage fields from message and decodes its payload into
        /// XmlMessage when present. The dialogue-specific fields stay unset until FromXmlToString
        /// runs, and recipients and attachments are not copied; new empty collections are created
        /// instead.
        /// </summary>
        public Dialogue(ExternalMessage message)
        {
            MessageGUID = Guid.NewGuid();
            ErrorMessage = message.ErrorMessage;
            MessageBase64 = message.MessageBase64;
            MessageDate = message.MessageDate;
            MessageDirection = message.MessageDirection;
            // Overwrites the GUID generated at the start of this constructor, so the copy carries
            // the source message's GUID.
            MessageGUID = message.MessageGUID;
            MessageStatus = message.MessageStatus;
            MessageType = message.MessageType;
            ReceiverName = message.ReceiverName;
            ReceiverTopOrganization = message.ReceiverTopOrganization;
            RefToConversationGUID = message.RefToConversationGUID;
            RefToParentGUID = message.RefToParentGUID;
            SenderName = message.SenderName;
            SenderTopOrganization = message.SenderTopOrganization;
            if (!string.IsNullOrEmpty(MessageBase64))
            {
                // Decodes the MessageBase64 that was just copied. Malformed base64 or XML raises
                // the wrapped exception from ConvertBase64ToXml and aborts construction.
                XmlMessage = this.ConvertBase64ToXml().ToString();
            }
            MessageRoutingType = message.MessageRoutingType;
            Business_ID = message.Business_ID;
            Customer_ID = message.Customer_ID;
            Employee_ID = message.Employee_ID;
            Enterprise_ID = message.Enterprise_ID;
            User_ID = message.User_ID;
            MessageOriginalRecipients = new ObservableCollection<MessageRecipients>();
            MessageCopyRecipients = new ObservableCollection<MessageRecipients>();
            ListOfAttachements = new ObservableCollection<Attachements>();
            Sender = new MessageRecipients();
        }

        #endregion
        #region Methods

        /// <summary>
        /// Parses this instance's base64 payload and copies sender, receiver, patient, content,
        /// reference and attachment data into the dialogue argument. Callers in this class pass
        /// this, so reader and target are the same object. With a different argument, the type
        /// switch still reads from this instance, and the ConversationRef and attachment steps
        /// still write to it. In the loops, later matches overwrite earlier ones.
        /// </summary>
        public Dialogue FromXmlToString(Dialogue dialogue)
        {
            try
            {
                XDocument xml = ConvertBase64ToXml();

                // Descendants walks in document order, so an outer organisation comes before a
                // nested one: the first match is the institution and a second, if present, is the
                // unit inside it. Organisations without Ident/TypeId are skipped, and a missing
                // name, Id or V becomes "". The query is deferred and enumerated twice, once by
                // First and once by Skip(1).
                var sender = (from x in xml.Descendants("Sender").Descendants("Organisation")
                              select new { s = x, Ident = x.Element("Ident") })
                              .Where(a=> a.Ident != null && a.Ident.Element("TypeId") != null)
                              .Select(a => new { OrganisationName = (string) a.s.Element("OrganisationName")??"", 
                                  OrganisationNumber = (string)a.s.Element("Ident").Element("Id")??"", 
                                  OrganisationTypeID = (string) a.s.Element("Ident").Element("TypeId").Attribute("V")??""});
                // First throws InvalidOperationException when there is no qualifying Sender
                // organisation; the outer catch rethrows it wrapped, and Sender.InstName keeps its
                // old value.
                var firstSender = sender.First();
                
                dialogue.Sender.InstName = firstSender.OrganisationName;
                dialogue.Sender.InstOrgNo = firstSender.OrganisationNumber;
                dialogue.Sender.InstTypeId = firstSender.OrganisationTypeID;
                var secondSender = sender.Skip(1).FirstOrDefault();

                if (secondSender != null)
                {
                    // TbaHelper.IsServiceHerId decides whether the second organisation number
                    // counts as a service.
                    if (TbaHelper.IsServiceHerId(secondSender.OrganisationNumber))
                    {
                        // For a service, the service name and HER id come from the second
                        // organisation, and the first organisation is recorded as the department
                        // with type "Her". InstName and InstOrgNo are then blanked, so
                        // IsSenderInfoOK returns false for such a sender.
                        dialogue.Sender.IsService = true;
                        dialogue.Sender.ServiceName = secondSender.OrganisationName;
                        dialogue.Sender.ServiceHerIdNumber = secondSender.OrganisationNumber;
                        dialogue.Sender.DepartmentTypeId = "Her";
                        dialogue.Sender.DepartmentName = firstSender.OrganisationName;
                        dialogue.Sender.DepartmentId = firstSender.OrganisationNumber;
                        dialogue.Sender.InstName = "";
                        dialogue.Sender.InstOrgNo = "";
                    }
                    else
                    {
                        // Otherwise the second organisation becomes the department, and the
                        // institution values stay as they are.
                        dialogue.Sender.DepartmentName = secondSender.OrganisationName;
                        dialogue.Sender.DepartmentId = secondSender.OrganisationNumber;
                        dialogue.Sender.DepartmentTypeId = secondSender.OrganisationTypeID;
                    }
                }

                // Takes the first HealthcareProfessional anywhere under Sender that has Ident and
                // TypeId; any later ones are ignored.
                var senderHealthcare = (from x in xml.Descendants("Sender").Descendants("HealthcareProfessional")
                                        select new { s = x, Ident = x.Element("Ident") })
                                        .Where(a => a.Ident != null && a.Ident.Element("TypeId") != null)
                                        .Select(a => new {FamilyName = (string)a.s.Element("FamilyName") ?? "",
                                            MiddleName = (string)a.s.Element("MiddleName") ?? "", 
                                            GivenName = (string)a.s.Element("GivenName") ?? "", 
                                            HerId = (string)a.s.Element("Ident").Element("Id") ?? "",
                                            TypeId = (string)a.s.Element("Ident").Element("TypeId").Attribute("V") ?? "", }).FirstOrDefault();
                if (senderHealthcare != null)
                {
                    // Built as GivenName and a space, then MiddleName and a space only when
                    // MiddleName is non-empty, then FamilyName: G, M, F give "G M F", and G, "", F
                    // give "G F". With all three parts empty the result is " ", which still counts
                    // as non-empty in IsSenderInfoOK.
                    dialogue.Sender.PersonName = senderHealthcare.GivenName + " ";
                    if (senderHealthcare.MiddleName != "")
                        dialogue.Sender.PersonName += senderHealthcare.MiddleName + " ";
                    dialogue.Sender.PersonName += senderHealthcare.FamilyName;
                    dialogue.Sender.PersonHerId = senderHealthcare.HerId;
                    // PersonId and PersonHerId both receive the Ident Id.
                    dialogue.Sender.PersonId = senderHealthcare.HerId;
                    dialogue.Sender.PersonTypeId = senderHealthcare.TypeId;
                }

                // Uses only Organisation elements whose direct parent is Sender and that have an
                // Address child, so a nested department's address is not read. If several match,
                // the last one's street, city and postal code win, and missing parts become "".
                foreach (var senderAddr in xml.Descendants("Organisation").Select(a => new  { a = a, address = a.Element("Address") })
                                  .Where(a=>a.address != null)
                                  .Where(a => a.a.Parent.Name == "Sender")
                                  .Select(a => new { Address = (string)a.a.Element("Address").Element("StreetAdr") ?? "", 
                                      City = (string)a.a.Element("Address").Element("City") ?? "",
                                      PostalCode = (string)a.a.Element("Address").Element("PostalCode") ?? "" }))
                {
                    dialogue.Sender.InstAddress = senderAddr.Address;
                    dialogue.Sender.InstCity = senderAddr.City;
                    dialogue.Sender.InstPostalCode = senderAddr.PostalCode;
                }

                // Same selection as for the sender: document order puts the receiving institution
                // first and a nested unit second.
                var receiver = (from x in xml.Descendants("Receiver").Descendants("Organisation")
                                select new { s = x, Ident = x.Element("Ident") })
                                .Where(a => a.Ident != null && a.Ident.Element("TypeId") != null)
                                .Select(a => new { OrganisationName = (string)a.s.Element("OrganisationName") ?? "",
                                    OrganisationNumber = (string)a.s.Element("Ident").Element("Id") ?? "",
                                    OrganisationTypeID = (string)a.s.Element("Ident").Element("TypeId").Attribute("V") ?? "" });
                // First throws when the receiver has no qualifying organisation. The outer catch
                // wraps the exception, the sender values already set stay, and nothing from here
                // on is filled.
                var firstReceiver = receiver.First();

                dialogue.ReceiverInstName = firstReceiver.OrganisationName;
                dialogue.ReceiverInstNumber = firstReceiver.OrganisationNumber;
                // The institution's TypeId goes into ReceiverDepartmentTypeId and is overwritten
                // below whenever a second organisation exists.
                dialogue.ReceiverDepartmentTypeId = firstReceiver.OrganisationTypeID;
                var secondReceiver = receiver.Skip(1).FirstOrDefault();

                if (secondReceiver != null)
                {
                    if (TbaHelper.IsServiceHerId(secondReceiver.OrganisationNumber))
                    {
                        dialogue.ReceiverIsService = true;
                        dialogue.ReceiverServiceName = secondReceiver.OrganisationName;
                        dialogue.ReceiverServiceHerIdNumber = secondReceiver.OrganisationNumber;
                        dialogue.ReceiverDepartmentTypeId = "Her";
                        // Unlike the sender branch, the institution name and number are kept and
                        // also copied into the department fields, so IsRecieverInfoOK still sees
                        // them.
                        dialogue.ReceiverDepartmentName = dialogue.ReceiverInstName;
                        dialogue.ReceiverDepartmentHerId = dialogue.ReceiverInstNumber;
                    }
                    else
                    {
                        dialogue.ReceiverDepartmentName = secondReceiver.OrganisationName;
                        dialogue.ReceiverDepartmentHerId = secondReceiver.OrganisationNumber;
                        dialogue.ReceiverDepartmentTypeId = secondReceiver.OrganisationTypeID;
                    }
                }

                // Looks for a HealthcareProfessional that is a direct child of an Organisation
                // directly under Receiver, so a professional under a nested department is not
                // read. Candidates without Ident/TypeId are skipped, and the last match wins.
                foreach (var receiverHealthcare in xml.Descendants("Organisation").Select(r => new { r = r, healthcare = r.Element("HealthcareProfessional") })
                                          .Where(a=>a.healthcare != null)
                                          .Where(a => a.r.Parent.Name == "Receiver")
                                          .Select(a => new { rd = a, Ident = a.healthcare.Element("Ident") })
                                          .Where(a=>a.Ident != null && a.Ident.Element("TypeId") != null)
                                          .Select(a => new {FamilyName = (string)a.rd.r.Element("HealthcareProfessional").Element("FamilyName") ?? "",
                                              GivenName = (string)a.rd.r.Element("HealthcareProfessional").Element("GivenName") ?? "", 
                                              HerId = (string)a.rd.r.Element("HealthcareProfessional").Element("Ident").Element("Id") ?? "", 
                                              TypeId = (string)a.rd.r.Element("HealthcareProfessional").Element("Ident").Element("TypeId").Attribute("V") ?? "" }))
                                              
                {
                    // The treater name has no middle name: GivenName, a space, then FamilyName, so
                    // two empty parts still give " ".
                    dialogue.ReceiverTreaterName = receiverHealthcare.GivenName + " " + receiverHealthcare.FamilyName;
                    dialogue.ReceiverTreaterHerId = receiverHealthcare.HerId;
                    dialogue.ReceiverTreaterId = receiverHealthcare.HerId;
                    dialogue.ReceiverTreaterTypeId = receiverHealthcare.TypeId;
                }

                // Same rule as the sender address: only an Organisation directly under Receiver
                // with an Address child is used, and the last match wins.
                foreach (var receiverAddress in xml.Descendants("Organisation").Select(a => new { a = a, address = a.Element("Address") })
                                       .Where(a => a.address != null)
                                       .Where(a => a.a.Parent.Name == "Receiver")
                                       .Select(a => new { Address = (string)a.a.Element("Address").Element("StreetAdr") ?? "",
                                           City = (string)a.a.Element("Address").Element("City") ?? "",
                                           PostalCode = (string)a.a.Element("Address").Element("PostalCode") ?? "" }))
                {
                    dialogue.ReceiverAddress = receiverAddress.Address;
                    dialogue.ReceiverCity = receiverAddress.City;
                    dialogue.ReceiverPostalCode = receiverAddress.PostalCode;
                }

                // Every Patient element is read and the last one wins.
                var patientData = from p in xml.Descendants("Patient")
                                  select new { FirstName = (string)p.Element("GivenName") ?? "", 
                                      LastName = (string)p.Element("FamilyName") ?? "", 
                                      BirthDate = (string)p.Element("BirthDate") ?? "" };
                foreach (var p in patientData)
                {

                    // A missing BirthDate gives DateTime.MinValue, the value the FNR and SEF cases
                    // below test for. DateTime.Parse follows the current culture and throws
                    // FormatException on text it cannot read, which the outer catch wraps.
                    dialogue.PatientBirthDate = p.BirthDate != "" ? DateTime.Parse(p.BirthDate) : DateTime.MinValue;
                    dialogue.PatientFirstName = p.FirstName;
                    dialogue.PatientLastName = p.LastName;

                }

                // An Ident without TypeId makes the V lookup throw NullReferenceException during
                // the foreach, which the outer catch wraps.
                var patientIdent = (from p in xml.Descendants("Patient")
                                    select new { p = p, ident = p.Element("Ident") })
                                    .Where(a=>a.ident != null)
                                    .Select(a => new { Id = (string)a.p.Element("Ident").Element("Id") ?? "",
                                        TypeId = (string)a.p.Element("Ident").Element("TypeId").Attribute("V") ?? "" });
                foreach (var p in patientIdent)
                {
                    // Assigning PatientIdent sets the backing field, so the getter then returns
                    // this Id instead of building one from the birth date.
                    dialogue.PatientIdent = p.Id;
                    dialogue.PatinetTypeId = p.TypeId;
                }

                // The switch reads this instance's PatinetTypeId; with FromXmlToString(this), as
                // the getters below call it, that is the value just assigned. Types other than FNR
                // and SEF leave the birth date and SSN untouched.
                switch (PatinetTypeId)
                {
                    case "FNR":
                        {
                            // The ident is decoded only when no BirthDate element supplied a date.
                            if (dialogue.PatientBirthDate == DateTime.MinValue)
                            {
                                string t = "";
                                // FNR positions are ddMMyy. The century follows from the individual
                                // number in positions 6-8 together with the year digits.
                                // Example: "05038712345" gives "1987-03-05" and the SSN "12345".
                                string century = "19";
                                int yy;
                                int individual;
                                // Without at least nine characters, or with non-digit year or
                                // individual parts, the century stays "19". An ident shorter than
                                // six characters then throws at the Substring calls below.
                                if (dialogue.PatientIdent.Length >= 9
                                    && int.TryParse(dialogue.PatientIdent.Substring(4, 2), out yy)
                                    && int.TryParse(dialogue.PatientIdent.Substring(6, 3), out individual))
                                {
                                    // Individual 612 with yy 60 gives "18". Individual 512 with yy
                                    // 10 gives "20". Individual 412 with any yy, or 800 with yy
                                    // 60, keeps "19".
                                    if (individual >= 500 && individual <= 749 && yy >= 54)
                                        century = "18";
                                    else if (individual >= 500 && yy <= 39)
                                        century = "20";
                                }
                                // Builds "yyyy-MM-dd" from the century, yy, MM and dd for
                                // DateTime.Parse. An impossible date such as month 13 throws, and
                                // the outer catch wraps it.
                                t = century + dialogue.PatientIdent.Substring(4, 2) + "-";
                                t += dialogue.PatientIdent.Substring(2, 2) + "-";
                                t += dialogue.PatientIdent.Substring(0, 2);
                                dialogue.PatientBirthDate = DateTime.Parse(t);
                            }
                            if (string.IsNullOrEmpty(dialogue.PatientSSN))
                            {
                                // Fills PatientSSN only when it is empty. Everything from position
                                // 6 onward becomes the SSN, so an 11-character ident yields its
                                // last five characters.
                                dialogue.PatientSSN = dialogue.PatientIdent.Substring(6);
                            }
                            break;
                        }

                    case "SEF":
                        {
                            if (dialogue.PatientBirthDate == DateTime.MinValue)
                            {
                                string t = "";
                                // SEF idents carry the full year: positions 0-3 are the year, 4-5
                                // the month and 6-7 the day, giving "yyyy-MM-dd".
                                t = dialogue.PatientIdent.Substring(0, 4) + "-";
                                t += dialogue.PatientIdent.Substring(4, 2) + "-";
                                t += dialogue.PatientIdent.Substring(6, 2);
                                dialogue.PatientBirthDate = DateTime.Parse(t);
                            }
                            if (string.IsNullOrEmpty(dialogue.PatientSSN))
                            {
                                // The remainder from position 8 becomes PatientSSN, for example
                                // the last four characters of a 12-character ident.
                                dialogue.PatientSSN = dialogue.PatientIdent.Substring(8);
                            }

                            break;
                        }
                }

                var documentHeader = from c in xml.Descendants("Document")
                                     select (string)c.Element("ContentDescription") ?? "";
                // Takes the first Document's ContentDescription. The result is "" when that
                // element is missing, and null when the message has no Document at all.
                dialogue.Header = documentHeader.FirstOrDefault();

                // A Foresporsel without TypeForesp throws a NullReferenceException. TypeForesp gets
                // the V code (a reply's request type, as KITHXmlHelper parses it) and TypeForespDN the
                // DN text.
                var reference = from m in xml.Descendants("Foresporsel")
                                select new { TypeForespText = (string)m.Element("TypeForesp").Attribute("DN") ?? "", 
                                    TypeForesp = (string)m.Element("TypeForesp").Attribute("V") ?? "", 
                                    Sporsmal = (string)m.Element("Sporsmal") ?? "" };
                // The last Foresporsel wins, and its question text goes to both MainContent and
                // Sporsmal.
                foreach (var r in reference)
                {
                    dialogue.TypeForespDN = r.TypeForespText;
                    dialogue.TypeForesp = r.TypeForesp;
                    dialogue.MainContent = r.Sporsmal;
                    dialogue.Sporsmal = r.Sporsmal;
                }
                // A Notat without TemaKodet throws NullReferenceException during enumeration, and
                // the outer catch wraps it.
                var note = from c in xml.Descendants("Notat")
                           select new { TekstNotatInnhold = (string)c.Element("TekstNotatInnhold") ?? "", 
                               SubContent = (string)c.Element("Tema") ?? "",
                               TemaKodet = (string)c.Element("TemaKodet").Attribute("V") ?? "", 
                               TemaKodetDN = (string)c.Element("TemaKodet").Attribute("DN") ?? "", 
                               Merknad = (string)c.Element("Merknad") ?? "" };
                // Runs after the Foresporsel loop, so a Notat's text replaces MainContent.
                foreach (var r in note)
                {
                    dialogue.MainContent = r.TekstNotatInnhold;
                    dialogue.SubContent = r.Merknad;
                    dialogue.TemaKodet = r.TemaKodet;
                    dialogue.TemaKodetDN = r.TemaKodetDN;
                    dialogue.Tema = r.SubContent;

                    // Merknad has priority; the Tema text becomes SubContent only when Merknad is
                    // missing or empty.
                    if (string.IsNullOrEmpty(dialogue.SubContent))
                    {
                        dialogue.SubContent = r.SubContent;
                    }
                }

                // The empty catch swallows any exception in this block, so missing role elements
                // never abort the parse. Values assigned before the exception are kept.
                try
                {
                    // Picks RollerRelatertNotat elements whose parent is Notat and that have a
                    // RolleNotat child. A missing RoleToPatient element makes its V lookup throw,
                    // and the catch absorbs that.
                    var roleToPatientnNote = from c in xml.Descendants("RollerRelatertNotat")
                                             .Select(a => new { c = a, rolleNotat = a.Element("RolleNotat") })
                                             .Select(a => new { sd = a, roleToPatient = a.c.Element("RolleNotat") })
                                             .Where(a => a.sd.rolleNotat != null && a.roleToPatient != null)
                                             .Where(a => a.sd.c.Parent.Name == "Notat")
                                             .Select(a => new {roleNote = (string)a.sd.c.Element("RolleNotat").Attribute("V") ?? "", 
                                                 rolePatient = (string)a.sd.c.Element("RoleToPatient").Attribute("V") ?? "" })
                                             select c;
                    // The last matching role pair wins.
                    foreach (var r in roleToPatientnNote)
                    {
                        dialogue.RoleToNote = r.roleNote;
                        dialogue.RoleToPatient = r.rolePatient;
                    }

                }
                catch { };

                // Runs outside any inner try: a RollerRelatertNotat under Notat without a
                // HealthcareProfessional throws NullReferenceException, and the outer catch turns
                // the whole parse into an exception.
                var senderHCP = from c in xml.Descendants("RollerRelatertNotat").Where(r => r.Parent.Name == "Notat")
                                select new { 
                                    hcpFirstName = (string)c.Element("HealthcareProfessional").Element("FamilyName") ?? "", 
                                    hcpMiddleName = (string)c.Element("HealthcareProfessional").Element("MiddleName") ?? "", 
                                    hcpLastName = (string)c.Element("HealthcareProfessional").Element("GivenName") ?? "" };
                foreach (var hcp in senderHCP)
                {
                    dialogue.HCPFirstName = hcp.hcpFirstName;
                    dialogue.HCPMiddleName = hcp.hcpMiddleName;
                    dialogue.HCPLastName = hcp.hcpLastName;
                }

                // Errors in this step are also swallowed. Both values are copied as text, without
                // GUID parsing.
                try
                {
                    var messageReferrence = from c in xml.Descendants("ConversationRef")
                                            select new { refToParentGUID = (string)c.Element("RefToParent") ?? "", 
                                                refToConversationGUID = (string)c.Element("RefToConversation") ?? "" };
                    foreach (var msgRef in messageReferrence)
                    {
                        // Written to this instance, not to the dialogue argument.
                        RefToParentFromXML = msgRef.refToParentGUID;
                        RefToConversationFromXML = msgRef.refToConversationGUID;
                    }
                }
                catch { };

                // Replaces this instance's attachment list with a new collection built from the
                // RefDoc elements.
                ListOfAttachements = GetAttachmentsFromKITHXml(xml);
                // HasAttachments becomes true when any attachments were found and is left
                // untouched otherwise.
                if (ListOfAttachements.Count > 0) HasAttachments = true;
            }
            catch (Exception ex)
            {
                // Any failure in the main flow surfaces as a plain Exception whose message is a
                // fixed prefix followed by the inner message. The inner exception object is not
                // attached, and fields assigned before the failure keep their values.
                throw new Exception("Något gick fel vid inläsning av XML meddelandet. " + ex.Message);
            }

            // Returns the same object it was given, now filled.
            return dialogue;
        }

        /// <summary>
        /// Builds one Attachements entry per RefDoc whose MsgType V is "A", in document order.
        /// Returns an empty collection when there are none.
        /// </summary>
        internal static ObservableCollection<Attachements> GetAttachmentsFromKITHXml(XDocument xml)
        {
            // A RefDoc without MsgType, IssueDate or Content makes the element access throw
            // NullReferenceException during enumeration. That exception leaves this method
            // unwrapped.
            var attachments = from a in xml.Descendants("RefDoc").Where(a => (string)a.Element("MsgType").Attribute("V") == "A")
                              select new
                              {
                                  IssueDate = (string)a.Element("IssueDate").Attribute("V") ?? "",
                                  MsgType = (string)a.Element("MsgType").Attribute("V") ?? "",
                                  MimeType = (string)a.Element("MimeType") ?? "",
                                  Description = (string)a.Element("Description") ?? "",
                                  Base64Container = (string)a.Element("Content").Element("Base64Container") ?? ""
                              };
            ObservableCollection<Attachements> list = new ObservableCollection<Attachements>();
            foreach (var a in attachments)
            {
                Attachements att = new Attachements();
                // DateTime.Parse follows the current culture. A missing V attribute becomes ""
                // here, which throws FormatException.
                att.IssueDate = DateTime.Parse(a.IssueDate);
                att.MsgType = a.MsgType;
                att.MimeType = a.MimeType;
                att.Description = a.Description;
                att.Base64Container = a.Base64Container;

                // The description doubles as the file name.
                att.FileName = a.Description; 
                list.Add(att);
            }
            return list;
        }

        /// <summary>
        /// Reads this instance's decoded message, not originalDialogue's, and returns the MsgId of
        /// the last MsgInfo as a GUID, or null when there is none. An empty or malformed MsgId
        /// makes Guid.Parse throw FormatException.
        /// </summary>
        public Guid? GetRefToParentGUID(Dialogue originalDialogue)
        {
            Guid? retVal = null;
            var foo = from r in ConvertBase64ToXml().Descendants("MsgInfo")
                      select new { refToConversationGUID = (string)r.Element("MsgId") ?? "" };
            foreach (var r in foo)
            {
                retVal = Guid.Parse(r.refToConversationGUID);
            }
            return retVal;
        }

        /// <summary>
        /// Decodes originalDialogue's message and returns the last ConversationRef's
        /// RefToConversation as a GUID, or null when the message has none. An empty or malformed
        /// value throws FormatException.
        /// </summary>
        public Guid? GetRefToConversationGUID(Dialogue originalDialogue)
        {
            Guid? retVal = null;
            var foo = from c in originalDialogue.ConvertBase64ToXml().Descendants("ConversationRef")
                      select new { refToConversationGUID = (string)c.Element("RefToConversation") ?? "" };
            foreach (var r in foo)
            {
                retVal = Guid.Parse(r.refToConversationGUID);
            }
            return retVal;
        }


        /// <summary>
        /// Decodes this instance's MessageBase64; namespaces and comments are handled as in the
        /// static overload.
        /// </summary>
        public XDocument ConvertBase64ToXml()
        {
            return ConvertBase64ToXml(MessageBase64);
        }

        /// <summary>
        /// Decodes base64 text as UTF-8 XML and returns it with namespaces removed and comment
        /// lines dropped, so the queries in this class can match plain names like "Sender" or
        /// "Patient". Null or invalid base64 and malformed XML throw, and the catch rethrows a
        /// plain Exception with a fixed prefix and the inner message.
        /// </summary>
        public static XDocument ConvertBase64ToXml(string messageBase64)
        {
            try
            {
                byte[] base64string = Convert.FromBase64String(messageBase64);

                XDocument message = XDocument.Parse(Encoding.UTF8.GetString(base64string));
                // Each element in a namespace is renamed to its bare local name.
                foreach (XElement el in message.Root.DescendantsAndSelf())
                {
                    if (el.Name.Namespace != XNamespace.None)
                    {
                        el.Name = XNamespace.None.GetName(el.Name.LocalName);
                    }
                    // Namespace declarations are dropped, since a null item passed to
                    // ReplaceAttributes adds nothing. Namespaced attributes are recreated with
                    // only their local name and value, and plain attributes are kept as they are.
                    if (el.Attributes().Where(a => a.IsNamespaceDeclaration || a.Name.Namespace != XNamespace.None).Any())
                    {
                        el.ReplaceAttributes(el.Attributes().Select(a => a.IsNamespaceDeclaration ? null :
                        a.Name.Namespace != XNamespace.None ? new XAttribute(XNamespace.None.GetName(a.Name.LocalName), a.Value) : a));
                    }
                }

                // Comments are then removed as text: the document is serialised and read line by
                // line, and lines starting with "<!--" are left out.
                StringBuilder builder = new StringBuilder();
                StringReader reader = new StringReader(message.ToString());
                string line = null;

                while ((line = reader.ReadLine()) != null)
                {
                    if (line.TrimStart().StartsWith("<!--") == false)
                    {
                        builder.AppendLine(line);
                    }
                    else if (line.TrimStart().StartsWith("<!--"))
                    {
                        // A comment spanning several lines is skipped up to the line ending in
                        // "-->". If no such line comes, ReadLine returns null and TrimEnd throws,
                        // which the catch wraps. Any markup sharing a line with the comment
                        // markers is dropped with it.
                        while (!line.TrimEnd().EndsWith("-->"))
                        {
                            line = reader.ReadLine();
                        }
                    }
                }

                // Reparses the remaining lines into the returned document.
                return XDocument.Parse(builder.ToString());
            }
            catch (Exception ex)
            {
                throw new Exception("Något gick fel vid konvertering av base64 meddelande. " + ex.Message);
            }
        }

        /// <summary>
        /// Unlike the static overload, this version cuts the text down to the part starting at the
        /// first "&lt;MsgInfo&gt;" and puts a bare "&lt;MsgHead&gt;" in front. That discards the
        /// XML declaration and whatever opening tag and attributes came before. Namespaces in the
        /// remaining content are not stripped.
        /// </summary>
        public XDocument ConvertBase64ToXml(Dialogue dialogue)
        {
            try
            {
                byte[] base64string = Convert.FromBase64String(dialogue.MessageBase64);

                string bodyString = Encoding.UTF8.GetString(base64string);

                // IndexOf returns -1 when "<MsgInfo>" is absent or written with attributes.
                // Remove(0, -1) then throws ArgumentOutOfRangeException, which the catch wraps.
                int iOffset = bodyString.IndexOf("<MsgInfo>");
                StringBuilder bodyStringBuilder = new StringBuilder(bodyString);
                bodyStringBuilder.Remove(0, iOffset);
                bodyStringBuilder.Insert(0, "<MsgHead>");

                XDocument messageBody = XDocument.Parse(bodyStringBuilder.ToString());

                StringBuilder builder = new StringBuilder();
                StringReader reader = new StringReader(messageBody.ToString());
                string line = null;

                while ((line = reader.ReadLine()) != null)
                {
                    // Drops single lines that start with "<!--" or contain "Dialogmelding", and
                    // does not follow multi-line comments to their end. Each removed line must
                    // leave balanced markup, or the final Parse throws.
                    if (line.TrimStart().StartsWith("<!--") == false &&
                        !line.TrimStart().Contains("Dialogmelding"))
                    {
                        builder.AppendLine(line);
                    }
                }

                return XDocument.Parse(builder.ToString());
            }
            catch (Exception ex)
            {
                throw new Exception("Något gick fel när Base64 objectet gjordes om till xml. \n\r" + ex.Message);
            }
        }

        /// <summary>
        /// Maps the argument's MessageType, not this instance's, to its code string; any other type
        /// gives "".
        /// </summary>
        public string MessageTypeToString(Dialogue d)
        {
            switch (d.MessageType)
            {
                case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                    return "DIALOG_FORESPORSEL";
                case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                    return "DIALOG_SVAR";
                case ExternalMessageTypesEnum.DIALOGUE_UPDATE:
                    return "DIALOG_AVVIK";
                case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                    return "DIALOG_NOTAT";
                default:
                    return "";
            }
        }

        /// <summary>
        /// Gets a human readable/localized string representation for the current value of the DialogueStatus property.
        /// </summary>
        public string DialogueStatusStringRepresentation
        {
            get
            {
                switch (this.DialogueStatus)
                {
                    case DialogueStatusEnum.ANSWERD:
                        return Resources.DialogueStatusEnum_ANSWERD;
                    case DialogueStatusEnum.READ:
                        return Resources.DialogueStatusEnum_READ;
                    case DialogueStatusEnum.UNREAD:
                        return Resources.DialogueStatusEnum_UNREAD;
                    case DialogueStatusEnum.NOT_SET:
                        return Resources.DialogueStatusEnum_NOT_SET;
                    default:
                        return "";
                }
            }
        }

        public string MessageReceiverStringRepresentation
        {
            get
            {
                return Resources.frmDialogue_From;
            }
        }

        public string MessageTypeStringRepresentation
        {
            get
            {
                switch (this.MessageType)
                {
                    case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                        return Resources.ExternalMessageTypeEnum_DIALOGUE_NOTE_Simple;
                    case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                        return Resources.ExternalMessageTypeEnum_DIALOGUE_QUESTION_Simple;
                    case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                        return Resources.ExternalMessageTypeEnum_DIALOGUE_RESPONSE_Simple;
                    case ExternalMessageTypesEnum.DIALOGUE_UPDATE:
                        return Resources.ExternalMessageTypeEnum_DIALOGUE_UPDATE_Simple;
                    default:
                        return "";
                }
            }
        }

        /// <summary>
        /// Gets a human readable/localized string representation for the current value of the MessageDirection enum.
        /// </summary>
        /// <returns>The full name of the message direction in the current UI culture.</returns>
        public string MessageDirectionStringRepresentation
        {
            get
            {
                switch (this.MessageDirection)
                {
                    case MessageDirectionEnum.I:
                        return Resources.Remittance_MessageDirection_I;
                    case MessageDirectionEnum.O:
                        return Resources.Remittance_MessageDirection_O;
                    default:
                        return "";
                }
            }
        }

        /// <summary>
        /// Gets a human readable/localized string representation for the current value of the MessageStatus enum.
        /// </summary>
        /// <returns>The full name of the message status in the current UI culture.</returns>
        public string MessageStatusStringRepresentation
        {
            get
            {
                switch (MessageStatus)
                {
                    case MessageStatusEnum.NONE:
                        return Resources.ExternalMessageStatusEnum_NONE;
                    // The AppRec states without the SENT_ prefix, and SENT_WAITING_FOR_APPREC,
                    // return fixed English text instead of a resource.
                    case MessageStatusEnum.APPREC_OK:
                        return "Message ok by AppRec";
                    case MessageStatusEnum.APPREC_REJECTED:
                        return "Message rejected by AppRec";
                    case MessageStatusEnum.NOT_SENT:
                        // NOT_SENT is shown with the ExternalMessageStatusEnum_NOT_SET resource.
                        return Resources.ExternalMessageStatusEnum_NOT_SET;
                    case MessageStatusEnum.RECEIVED:
                        return Resources.ExternalMessageStatusEnum_RECEIVED;
                    case MessageStatusEnum.SEND_FAILURE:
                        return Resources.ExternalMessageStatusEnum_SEND_FAILURE;
                    case MessageStatusEnum.SENT:
                        return Resources.ExternalMessageStatusEnum_SENT;
                    case MessageStatusEnum.SENT_APPREC_OK:
                        return Resources.ExternalMessageStatusEnum_SENT_APPREC_OK;
                    case MessageStatusEnum.SENT_APPREC_REJECTED:
                        return Resources.ExternalMessageStatusEnum_SENT_APPREC_REJECTED;

                    case MessageStatusEnum.SENT_WAITING_FOR_APPREC:
                        return "Sent: Waiting for AppRec";


                    default:
                        return "";
                }
            }
        }

        /// <summary>
        /// Maps the argument's four dialogue types to 1, 5, 3 and 4, and anything else to 0.
        /// </summary>
        public int MessageTypeToInt(Dialogue d)
        {
            switch (d.MessageType)
            {
                case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                    return 1;
                case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                    return 5;
                case ExternalMessageTypesEnum.DIALOGUE_UPDATE:
                    return 3;
                case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                    return 4;
                default: return 0;
            }
        }



        /// <summary>
        /// True only when the sender institution has both a number and a name, and a treater has an
        /// id (PersonId or PersonHerId) and a non-empty PersonName.
        /// </summary>
        public bool IsSenderInfoOK
        {
            get
            {

                // Parses lazily while InstName is still null. Once FromXmlToString has assigned
                // it, even as "", later reads skip the parse; if the parse throws before that,
                // every read tries again and rethrows.
                if (Sender.InstName == null)
                    FromXmlToString(this);

                if (string.IsNullOrEmpty(Sender.InstOrgNo) || string.IsNullOrEmpty(Sender.InstName))
                    return false;

                if (!string.IsNullOrEmpty(Sender.PersonId) || !string.IsNullOrEmpty(Sender.PersonHerId))
                {
                    if (!string.IsNullOrEmpty(Sender.PersonName))
                    {
                        return true;
                    }
                }

                return false;
            }
        }

        /// <summary>
        /// Returns "&lt;HER id&gt; &lt;service name&gt;" for a service sender, otherwise "".
        /// </summary>
        public string SenderServiceName
        {
            get
            {
                if (Sender.InstName == null)
                    FromXmlToString(this);
		
                if (Sender.IsService)
                {
                    string hern = Sender.ServiceHerIdNumber;
                    string service = Sender.ServiceName;
                    return hern + " " + service;
                }
                return "";
            }
        }

        /// <summary>
        /// Builds a multi-line text for display: a status line from IsSenderInfoOK, then the
        /// organisation and treater, separated by blank lines.
        /// </summary>
        public string SenderInformationDescriotion
        {
            get
            {
                if (Sender.InstName == null)
                    FromXmlToString(this);

                // The missing-id and missing-name resource texts stand in for empty values in the
                // lines below.
                string personId = string.IsNullOrEmpty(Sender.PersonId) ? Resources.strIdIsMissingMessage : Sender.PersonId;
                string personName = string.IsNullOrEmpty(Sender.PersonName) ? Resources.strNameIsMissingMessage : Sender.PersonName;

                StringBuilder builder = new StringBuilder();
                if (IsSenderInfoOK)
                {
                    builder.AppendLine(Resources.RemittanceResponse_SenderInfoOK_True);
                    builder.AppendLine("");
                    builder.AppendLine(Resources.strOrganisation + " " + Sender.InstOrgNo + ", " + Sender.InstName);
                    // The condition depends only on PersonId, so in the OK branch the treater line
                    // appears only when PersonId is non-empty.
                    if (!string.IsNullOrEmpty(Sender.PersonId) || !string.IsNullOrEmpty(Sender.PersonId))
                    {
                        builder.AppendLine("");
                        builder.AppendLine(Resources.strRefferingTreater + " " + personId + ", " + personName);
                    }
                    builder.AppendLine("");
                }
                else
                {
                    // When the check fails, the organisation and treater lines are always shown,
                    // with the fallback texts filling any gaps.
                    builder.AppendLine(Resources.RemittanceResponse_SenderInfoOK_False);
                    builder.AppendLine("");
                    builder.AppendLine(Resources.strOrganisation + " " + Sender.InstOrgNo + ", " + Sender.InstName);
                    builder.AppendLine("");
                    builder.AppendLine(Resources.strRefferingTreater + " " + personId + ", " + personName);
                }
                return builder.ToString();
            }
        }

        /// <summary>
        /// True only with an institution name and number, a treater id and name, and a positive
        /// answer from Facade.ExternalMessages.CheckReceiverEmployeeExists.
        /// </summary>
        public bool IsRecieverInfoOK
        {
            get
            {
                // The lazy parse is keyed on ReceiverInstName, which FromXmlToString sets from the
                // first receiver organisation.
                if (this.ReceiverInstName == null)
                    FromXmlToString(this);

                if (string.IsNullOrEmpty(this.ReceiverInstName) || string.IsNullOrEmpty(this.ReceiverInstNumber) )
                    return false;

                // ReceiverTreaterName is at least " " once a receiver professional was found, so
                // the name test passes whenever such a professional exists.
                if (!string.IsNullOrEmpty(this.ReceiverTreaterId) && !string.IsNullOrEmpty(this.ReceiverTreaterName))
                {
                    // The employee lookup runs only here, and a false result makes the whole check
                    // false.
                    if (!string.IsNullOrEmpty(this.ReceiverTreaterId))
                        if (!Facade.ExternalMessages.CheckReceiverEmployeeExists(this))
                            return false;
                    return true;
                }

                return false;
            }
        }

        public string RecieverInformationDescription
        {
            get
            {
                // This getter keys its lazy parse on ReceiverTreaterName instead. That field stays
                // null for messages without a matching receiver professional, so such messages are
                // parsed again on every read.
                if (this.ReceiverTreaterName == null)
                    FromXmlToString(this);

                string personId = (string.IsNullOrEmpty(this.ReceiverTreaterId)) ? Resources.strIdIsMissingMessage : this.ReceiverTreaterId;
                string personName = (string.IsNullOrEmpty(this.ReceiverTreaterName)) ? Resources.strNameIsMissingMessage : this.ReceiverTreaterName;

                StringBuilder builder = new StringBuilder();
                // Reading IsRecieverInfoOK may call the employee lookup in
                // Facade.ExternalMessages.
                if (IsRecieverInfoOK)
                {
                    builder.AppendLine(Resources.strReceiverInformationMessage);
                    builder.AppendLine("");
                    builder.AppendLine(Resources.strOrganisation + " " + this.ReceiverInstNumber + ", " + this.ReceiverInstName);
                    if (!string.IsNullOrEmpty(ReceiverTreaterId) || !string.IsNullOrEmpty(ReceiverTreaterName))
                    {
                        builder.AppendLine("");
                        builder.AppendLine(Resources.strRefferingTreater + " " + personId + ", " + personName);
                    }
                }
                else
                {
                    builder.AppendLine(Resources.strReceiverInformationMessage);
                    builder.AppendLine("");
                    builder.AppendLine(Resources.strOrganisation + " " + this.ReceiverInstNumber + ", " + this.ReceiverInstName);
                    builder.AppendLine("");
                    builder.AppendLine(Resources.strRefferingTreater + " " + personId + ", " + personName);
                }

                // Incoming messages get an extra section on the local connection. A Business_ID or
                // Employee_ID of 0 adds a line saying the department or the treater is not
                // connected.
                if (MessageDirection == MessageDirectionEnum.I)
                {
                    builder.AppendLine("");
                    builder.AppendLine("");
                    builder.AppendLine(Resources.RemResp_ConnectedByOpusMessage);
                    builder.AppendLine("");
                    builder.AppendLine(Resources.strOrganisation + " " + this.ReceiverInstName);
                    if (Business_ID == 0)
                    {
                        builder.AppendLine("");
                        builder.AppendLine(Resources.strDepartment + " Not connected. Needs to conncected before you can register");
                    }
                    if (Employee_ID == 0)
                    {
                        builder.AppendLine("");
                        builder.AppendLine(Resources.strRefferingTreater + " Not connected. Needs to conncected before you can register");
                    }
                }
                return builder.ToString();
            }
        }
        /// <summary>
        /// Parses lazily while PatinetTypeId is null, then validates by type. FNR and SEF need a
        /// PatientSSN other than "", HNR and DNR need a PatientIdent that parses as a long, and any
        /// other type, including null, gives false.
        /// </summary>
        public bool IsPatientIdentificationOK
        {
            get
            {
                if (this.PatinetTypeId == null)
                    FromXmlToString(this);
                switch (this.PatinetTypeId)
                {
                    case "FNR":
                    case "SEF":
                        // The != "" test is also true for a null SSN. After parsing an FNR or SEF
                        // message, the SSN has already been filled from the ident.
                        if(this.PatientSSN != "")
                            return true;
                        break;
                    case "HNR":
                        long lngResult;
                        // long.TryParse accepts an optional sign, surrounding whitespace and
                        // values within long's range. Letters, inner spaces or numbers beyond 19
                        // digits return false: "12345678901" passes, "1234A" fails.
                        if (long.TryParse(this.PatientIdent, out lngResult)) 
                            return true;
                        break;
                    case "DNR":
                        if (long.TryParse(this.PatientIdent, out lngResult))
                            return true;
                        break;
                    default: return false;
                }
                return false;
            }
        }

        /// <summary>
        /// FNR shows only the ident. Other types add the birth date in the current culture's
        /// format, which shows DateTime.MinValue when no date was found.
        /// </summary>
        public string PatientIdentificationDescription
        {
            get
            {
                if (this.PatinetTypeId == null)
                    FromXmlToString(this);

                StringBuilder builder = new StringBuilder();
                if (this.PatinetTypeId == "FNR")
                {
                    builder.AppendLine(this.PatinetTypeId + ": " + this.PatientIdent);
                }
                else
                {
                    builder.AppendLine(this.PatinetTypeId + ": " + this.PatientIdent);
                    builder.AppendLine("Birthdate: " + this.PatientBirthDate.ToString());
                }
                return builder.ToString();
            }
        }



        public string PatientName
        {
            get
            {
                if (this.PatientFirstName == null)
                    FromXmlToString(this);

                // Joins the parts as "Last,First" without a space, and an empty part adds nothing
                // because concatenating null adds nothing. L and F give "L,F", only F gives "F",
                // only L gives "L,", and neither gives "".
                string patientName = 
                    (string.IsNullOrEmpty(this.PatientLastName) ? null : PatientLastName + ",") + 
                    (string.IsNullOrEmpty(this.PatientFirstName) ? null: PatientFirstName);

                // The name and the protection code go to Helpers.AddressProtection.GetPatientName,
                // which decides what is returned.
                return Helpers.AddressProtection.GetPatientName(patientName, AddressProtection);
            }
        }
   
        /// <summary>
        /// Looks up a protection code through the text form of MessageGUID, and returns 0 when that
        /// text is empty.
        /// </summary>
        private byte AddressProtection
        {
            get
            {
                if (!string.IsNullOrEmpty(MessageGUID.ToString()))
                    return Helpers.AddressProtection.GetAddressProtection(MessageGUID.ToString());

                return 0;
            }
        }
        #endregion

        /// <summary>
        /// Serialises by routing type: INTERNAL and EXTERNAL go to the matching KITHXmlHelper
        /// method along with the header and form mode, and any other routing type yields null.
        /// </summary>
        public string ToKITHXml(MessageHeaderInfo header, DialogueFormModesEnum mode)
        {
            switch (this.MessageRoutingType)
            {
                case MessageRoutingTypeEnum.INTERNAL:
                    return KITHXmlHelper.KITHXmlDialogueInternal(this, header, mode);
                case MessageRoutingTypeEnum.EXTERNAL:
                    return KITHXmlHelper.KITHXmlDialogueExternal(this, header, mode);
                default:
                    return null;
            }
        }
    }
}
