/*
 * Represents a reply to a remittance and converts it between three forms: the object's own fields
 * plus its RemittanceInfo, a serialized KiRemittanceResponse (ToKiXml writes it and
 * GetDataFromKixml reads it), and an epikrise XML message (ToKITHXml writes it through
 * EpikriseHandler and GetDataFromKITHXML reads it). GetDataFromXML chooses the reader by
 * MessageType. The readers fill RemittanceInfo, the text fields, Diagnosis and Pharmaceuticals,
 * which the writers and the validation and description properties then read. The private
 * _remittanceResponse is set only by ToKiXml or GetDataFromKixml, and several members depend on
 * it. Attachments pass through FileController: ToKiXml stores them and records their ids, and
 * GetDataFromKixml loads them back by those ids.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Extensions;
using static OPUS.BusinessLogic.Facade;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Properties;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise;
using OPUS.DataAccess.Main;

namespace OPUS.BusinessLogic.Entities
{
    public partial class RemittanceResponse : ExternalMessage
    {
        /// <summary>
        /// Holds the structured response. It is set only by ToKiXml, which builds it, or by
        /// GetDataFromKixml, which deserializes it, and it stays null otherwise. PatientName,
        /// ServReq, IsSenderInfoOK, IsRecieverInfoOK and LinkFilesToJournalRow all read it, so for
        /// KI messages they give meaningful results only after one of those two methods has run.
        /// </summary>
        private KiRemittanceResponse _remittanceResponse;
        /// <summary>
        /// Set only by the constructor that takes a Remittance. When present, ToKiXml takes
        /// ParentRemittanceId from its ID instead of parsing RemittanceInfo.ServReq_ID.
        /// </summary>
        private KiRemittance _remittance;
        /// <summary>
        /// Each constructor creates this helper with a reference back to this instance, because
        /// SenderInformationDescriotion and RecieverInformationDescription delegate their text to
        /// it.
        /// </summary>
        private RemittanceToolTips _toolTipHelper;
        #region Properties

        /// <summary>
        /// The constructor that copies an ExternalMessage sets this to UNREAD. The other two
        /// constructors leave it at the enum's default value.
        /// </summary>
        public RemittanceResponseStatusEnum Status { get; set; }

        public RemittanceInfo RemittanceInfo { get; set; }

        public MessageHeaderInfo MsgHeadInfo { get; set; }

        /// <summary>
        /// GetDataFromKITHXML fills this from the last FU comment and then appends every FUNN
        /// observation. GetDataFromKixml copies the KI Findings field. ToKITHXml writes it back as
        /// a single FUNN item.
        /// </summary>
        public String Findings { get; set; } // Funn

        public String ResponseTreatments { get; set; } // Behandlinger som er utført

        /// <summary>
        /// The XML reader takes the last VU comment and appends the text of every OP comment after
        /// it. ToKITHXml writes the whole value back as one VU comment, so OP text returns inside
        /// VU.
        /// </summary>
        public String ResponseJudgment { get; set; } // vurdering / Tanker du har rundt oppdraget, eksempelvis er du i tvil om noe som bør vurderes av behandlende tannlege.

        public String InformationToPatient { get; set; } // Informasjon til pasienten om behandlinger som er utført og hva som er tatt hensyn til i vurderingen

        /// <summary>
        /// The XML reader takes the last TS comment and appends every ANAM observation. The writer
        /// emits the combined text as one ANAM item. For example, TS "a" followed by ANAM "b" and
        /// "c" gives "abc".
        /// </summary>
        public String EarlierDiseases { get; set; } // Tidligere sykdommer / pågående sykdommer eller symptomer pasienten har

        /// <summary>
        /// The XML reader concatenates every CAVE observation description in document order with no
        /// separator, so "a" and "b" become "ab". The writer emits the value as one CAVE item.
        /// </summary>
        public String CAVE { get; set; }

        /// <summary>
        /// Filled from the remittance's CurrentProblem when built from a Remittance, or from the
        /// first AH comment by the XML reader. ToKITHXml writes it as an AH comment.
        /// </summary>
        public String ReasonForRemittance { get; set; }

        public bool CCOnly { get; set; }

        public String IsCopy { get; set; }

        // Pharmaceuticals, logic to handle Unstructured/Structured type is neccessary
        public bool IsPharmaceuticalsUnstructured { get; set; }

        /// <summary>
        /// When IsPharmaceuticalsUnstructured is true, ToKITHXml writes every entry from
        /// PharmaceuticalsUnstructured alone. The flag applies to the whole list, never per item.
        /// </summary>
        public ObservableCollection<Medication> Pharmaceuticals { get; set; }

        /// <summary>
        /// Position in this list decides how ToKITHXml types each entry. Index 0 is written as an H
        /// item and every later entry as a B item. ToKiXml copies the list into the KI diagnoses.
        /// </summary>
        public ObservableCollection<Diagnosis> Diagnosis { get; set; }

        public String ServRprt_Status { get; set; }

        public String ServRprt_ServType { get; set; }

        public String ServRprt_ServReq_IssueDate { get; set; }

        public String ServRprt_ServReq_MsgDescr { get; set; }

        /// <summary>
        /// GetDataFromKITHXML sets this to "V, DN" from the last ServReq diagnosis concept with a
        /// non-empty V. For example, V "X1" and DN "Name" give "X1, Name".
        /// </summary>
        public String ServRprt_ServReq_Diagnosis { get; set; }

        /// <summary>
        /// Together with the end date, this is read only from a ReportedEvent that has both
        /// StartDateTime and EndDateTime elements. Each date is assigned only if its text parses,
        /// so an unparsable value keeps the previous date, which defaults to DateTime.MinValue.
        /// </summary>
        public DateTime ReportedEventStartDate { get; set; }

        public DateTime ReportedEventEndDate { get; set; }
        
        #endregion

        #region Constructors
        /// <summary>
        /// default constructor, I would assume this constructor is used when a message is send from a sender to a reciever.
        /// </summary>
       public RemittanceResponse()
        {
            // Only RemittanceInfo and the tooltip helper are created here. Diagnosis and
            // Pharmaceuticals stay null until GetDataFromXML or a caller assigns them, and
            // MsgHeadInfo stays null until a caller assigns it. ToKiXml reads Diagnosis.Count, and
            // ToKITHXml also reads Pharmaceuticals and MsgHeadInfo.
            RemittanceInfo = new RemittanceInfo();
            _toolTipHelper = new RemittanceToolTips(this);
        }

        /// <summary>
        /// This constructor is used when a remittance response is supposed to be created from an existing remittance
        /// </summary>
        /// <param name="remittance">The remittance from which this remittance response should be created</param>
        public RemittanceResponse(Remittance remittance) : this((ExternalMessage)remittance)
        {
            // The cast selects the ExternalMessage constructor, which copies the common message
            // fields and resets status. These lines then place the response in the remittance's
            // conversation and set the remittance's own MessageGUID as its parent.
            RefToConversationGUID = remittance.RefToConversationGUID;
            RefToParentGUID = remittance.MessageGUID;
            RemittanceInfo = new RemittanceInfo(remittance);
            // Built from the RemittanceInfo just derived from the remittance, so ToKITHXml has
            // original recipients to iterate over.
            MsgHeadInfo = new MessageHeaderInfo(RemittanceInfo);
            // Empty collections let ToKiXml and ToKITHXml read Count and iterate without null
            // checks when nothing has been added yet.
            Pharmaceuticals = new ObservableCollection<Medication>();
            Diagnosis = new ObservableCollection<Diagnosis>();
            _remittance = remittance.KiRemittance;

            // The remittance may carry no KiRemittance. In that case ReasonForRemittance stays
            // null, _remittance is null, and ToKiXml falls back to parsing
            // RemittanceInfo.ServReq_ID for the parent id.
            if (remittance.KiRemittance != null)
            {
                ReasonForRemittance = remittance.KiRemittance.CurrentProblem;
            }

            _toolTipHelper = new RemittanceToolTips(this);
        }

		/// <summary>
		/// Constructor that converts a plain message to a remittance response, used by the polimelding route method
		/// </summary>
		/// <param name="message">The message to convert</param>
		public RemittanceResponse(ExternalMessage message)
		{
			// Copies every common field from the source message. Status, error text and type are
			// then overwritten below, so the result is a new unsent, unread response rather than a
			// copy of the source's state.
			ErrorMessage = message.ErrorMessage;
			MessageBase64 = message.MessageBase64;
			MessageDate = message.MessageDate;
			MessageDirection = message.MessageDirection;
			MessageGUID = message.MessageGUID;
			MessageStatus = message.MessageStatus;
			MessageType = message.MessageType;
			ReceiverName = message.ReceiverName;
			ReceiverTopOrganization = message.ReceiverTopOrganization;
			RefToConversationGUID = message.RefToConversationGUID;
			RefToParentGUID = message.RefToParentGUID;
			SenderName = message.SenderName;
			SenderTopOrganization = message.SenderTopOrganization;
			XmlMessage = message.XmlMessage;

			// Whatever the source had, the copy starts as NOT_SENT with an empty error message.
			MessageStatus = MessageStatusEnum.NOT_SENT;
			MessageRoutingType = message.MessageRoutingType;
			MessageType = message.MessageType;
			ErrorMessage = String.Empty;
			Status = RemittanceResponseStatusEnum.UNREAD;
			Business_ID = message.Business_ID;
			Customer_ID = message.Customer_ID;
			Employee_ID = message.Employee_ID;
			Enterprise_ID = message.Enterprise_ID;
			User_ID = message.User_ID;

			// RemittanceInfo starts empty and is not parsed from the message here. Call
			// GetDataFromXML afterwards to fill it from XmlMessage or the encoded content.
			RemittanceInfo = new RemittanceInfo();
			_toolTipHelper = new RemittanceToolTips(this);
		}
        #endregion
          
        #region Methods


        /// <summary>
        /// Creates a RemittanceResponse Kixml
        /// </summary>
        /// <param name="header"></param>
        /// <param name="orgRemittance">The original remittance. If null, then it was an incomig remittanceresponce</param>
        /// <returns></returns>
        public String ToKiXml(MessageHeaderInfo header, ExternalMessage orgRemittance = null)
        {
            // Builds the KiRemittanceResponse from this object's fields, the header's recipients
            // and its attachments, and returns it serialized as UTF-8 XML text. As side effects it
            // replaces _remittanceResponse, sets Files, may set RemittanceInfo.HasAttachments, and
            // stores the attachments through FileController.
            Sex sex;

            // Parse the sex enum value. The PatientInfo field should be set in the DataController remittance response constructor, but if it isn't an exception will be thrown
            int sexValue;
            // PatientSex must be the text of 0, 1 or 2. For example, "2" becomes (Sex)2, "3"
            // throws from the range check, and "", null or "m" throw from the else branch.
            // GetDataFromKixml stores the sex as the enum's integer text, so a value read that way
            // parses again here.
            if (int.TryParse(RemittanceInfo.PatientSex, out sexValue))
            {
                // Validate result
                if (sexValue < 0 || sexValue > 2) throw new InvalidDataException("The value passed to sex is not valid. Valid values are 0,1,2");
                sex = (Sex)sexValue;
            }
            else
            {
                throw new InvalidDataException("The value passed to the RemittanceInfo.PatientSex property must be a parsable int in the range 0-2");
            }
            // PatientID comes from PatientSSN. For patients read by the XML reader without an FNR
            // id, that field can hold a date of birth or a D-number instead. ActorID takes
            // Customer_ID.
            var _patient = new RemittancePatient
                               {
                                   Address = RemittanceInfo.PatientAddress1,
                                   City = RemittanceInfo.PatientCity,
                                   PatientID = RemittanceInfo.PatientSSN,
                                   PatientName = RemittanceInfo.PatientName,
                                   Phone1 = RemittanceInfo.PatientPhone,
                                   Phone2 = RemittanceInfo.PatientPhone2,
                                   PostalAddress = RemittanceInfo.PatientPostcode,
                                   PatientSex = sex,
                                   ActorID = Customer_ID
                               };

            var sender = new Sender
                             {
                                 OrganisationID = Enterprise_ID,
                                 DepartmentID = Business_ID,
                                 ReferringTreaterID = Employee_ID,
                                 ReferringTreater = SenderName,
                                 DepartmentName = RemittanceInfo.DepartmentName,
                                 ReferringTreaterTitle = RemittanceInfo.ReferringTreaterTitle,
                                 ReferringTreaterEmployeeNumber = RemittanceInfo.ReferringTreaterEmployeeNumber,
                                 ReferringStudent = RemittanceInfo.ReferringStudentName,
                                 ReferringStudentTitle = RemittanceInfo.ReferringStudentTitle,
                                 ReferringStudentEmployeeNumber = RemittanceInfo.ReferringStudentEmployeeNumber
                             };

            // For a service sender, the organisation name and number are blanked and the service
            // identifiers are filled. Otherwise the institution fields are used. GetDataFromKixml
            // reverses this same split when reading.
            if (RemittanceInfo.IsService)
            {
                sender.IsService = true;
                sender.OrganisationName = "";
                sender.OrganisationNumber = "";
                sender.ServiceName = RemittanceInfo.ServiceName;
                sender.ServiceHerIdNumber = RemittanceInfo.ServiceHerIdNumber;
                sender.DepartmentHerId = RemittanceInfo.DepartmentHerId;
            }
            else
            {
                sender.IsService = false;
                sender.OrganisationName = RemittanceInfo.InstName;
                sender.OrganisationNumber = RemittanceInfo.InstNumber;
            }

            // ParentRemittanceId uses the held remittance's ID when there is one. Otherwise it
            // uses Guid.Parse on ServReq_ID, which throws when that text is null or not a GUID.
            // GetDataFromKixml writes ServReq_ID as GUID text, so a response read that way can be
            // rebuilt.
            _remittanceResponse = new KiRemittanceResponse
                                      {
                                          Sender = sender,
                                          Patient = _patient,
                                          PerformedTreatments = ResponseTreatments,
                                          RemittanceReason = ReasonForRemittance,
                                          Assessment = ResponseJudgment,
                                          InformationToPatient = InformationToPatient,
                                          Findings = Findings,
                                          Cave = CAVE,
                                          PreviousDisease = EarlierDiseases,
                                          Medications = Pharmaceuticals,
                                          TreatmentEndDate = ReportedEventEndDate,
                                          TreatmentStartDate = ReportedEventStartDate,
                                          RequestType = RemittanceInfo.ServRprt_ServType,
                                          Status = RemittanceInfo.ServRprt_Status,
                                          RemittanceResponseID = this.MessageGUID,
                                          ParentRemittanceId = _remittance != null ? _remittance.ID : Guid.Parse(RemittanceInfo.ServReq_ID)
                                      };

            // Each original recipient builds a new Reciever and assigns it to the single Reciever
            // property. With several recipients, only the last one reaches the serialized output,
            // and with none, Reciever is not set by this method.
            foreach (var reciever in header.MessageOriginalRecipients)
            {
                //Convert ids to int
                var recID = -1;
                var depactorid = 0;
                // int.TryParse writes 0 on failure, so the -1 start value never survives. An
                // unparsable PersonId such as "abc" gives 0, while "42" gives 42, and a missing
                // DepartmentActorId gives 0.
                int.TryParse(reciever.PersonId, out recID);
                int.TryParse(reciever.DepartmentActorId, out depactorid);

                _remittanceResponse.Reciever = new Reciever
                                                   {
                                                       OrganisationID = reciever.InstActorId,
                                                       DepartmentName = reciever.DepartmentName,
                                                       DepartmentID = depactorid,
                                                   };

                if (reciever.IsService)
                {
                    _remittanceResponse.Reciever.IsService = true;
                    _remittanceResponse.Reciever.OrganisationName = "";
                    _remittanceResponse.Reciever.OrganisationNumber = "";
                    _remittanceResponse.Reciever.ServiceName = reciever.ServiceName;
                    _remittanceResponse.Reciever.ServiceHerIdNumber = reciever.ServiceHerIdNumber;
                    _remittanceResponse.Reciever.DepartmentHerId = reciever.DepartmentId;

                    // A service receiver with no usable department actor id (missing, unparsable
                    // or "0") gets one looked up from its ServiceHerIdNumber. The lookup also
                    // returns 0 when nothing matches.
                    if (depactorid == 0)
                    {
                        _remittanceResponse.Reciever.DepartmentID = GetTbaDepartmentID(reciever.ServiceHerIdNumber);
                    }
                }
                else
                {
                    _remittanceResponse.Reciever.IsService = false;
                    _remittanceResponse.Reciever.OrganisationName = reciever.InstName;
                    _remittanceResponse.Reciever.RecievingTreater = reciever.PersonName;
                    _remittanceResponse.Reciever.RecievingTreaterID = recID;
                    _remittanceResponse.Reciever.DepartmentNumber = reciever.DepartmentOrgNo;
                    _remittanceResponse.Reciever.OrganisationNumber = reciever.InstOrgNo;
                    _remittanceResponse.Reciever.RecievingTreaterTitle = reciever.PersonTitle;
                    _remittanceResponse.Reciever.RecievingTreaterEmployeeNumber = reciever.EmployeeNumber;

                    // Student name and number come from RemittanceInfo, not from the recipient, so
                    // every non-service receiver gets the same student fields.
                    _remittanceResponse.Reciever.RecievingStudent = RemittanceInfo.RecieverStudentName;
                    _remittanceResponse.Reciever.RecievingStudentEmployeeNumber = RemittanceInfo.RecieverStudentEmployeeNumber;

                    _remittanceResponse.Reciever.ServiceName = "";
                    _remittanceResponse.Reciever.ServiceHerIdNumber = "";
                }
            }

            // Every copy recipient is appended to CopyRecievers. Unlike the original receiver, the
            // treater id is set for service recipients too, and the treater title, employee number
            // and student fields are not filled.
            foreach (MessageRecipients recipient in header.MessageCopyRecipients)
            {
                //Convert ids to int
                int recID = -1;
                int depactorid = 0;
                int.TryParse(recipient.PersonId, out recID);
                int.TryParse(recipient.DepartmentActorId, out depactorid);

                var reciever = new Reciever
                                 {
                                     OrganisationID = recipient.InstActorId,
                                     RecievingTreaterID = recID,
                                     DepartmentName = recipient.DepartmentName,
                                     DepartmentID = depactorid
                                 };


                if (recipient.IsService)
                {
                    reciever.IsService = true;
                    reciever.OrganisationName = "";
                    reciever.OrganisationNumber = "";
                    reciever.ServiceName = recipient.ServiceName;
                    reciever.ServiceHerIdNumber = recipient.ServiceHerIdNumber;
                    reciever.DepartmentHerId = recipient.DepartmentId;

                    if (depactorid == 0)
                    {
                        reciever.DepartmentID = GetTbaDepartmentID(recipient.ServiceHerIdNumber);
                    }
                }
                else
                {
                    reciever.IsService = false;
                    reciever.OrganisationName = recipient.InstName;
                    reciever.RecievingTreater = recipient.PersonName;
                    reciever.DepartmentNumber = recipient.DepartmentOrgNo;
                    reciever.OrganisationNumber = recipient.InstOrgNo;
                    reciever.ServiceName = "";
                    reciever.ServiceHerIdNumber = "";
                }

                _remittanceResponse.CopyRecievers.Add(reciever);
            }

            //Add the diagnosis information
            if (Diagnosis.Count > 0)
            {
                // Copies code and name into new Diagnosis objects, so the KI object does not share
                // items with this list. Diagnosis must be non-null by this point.
                foreach (Diagnosis d in Diagnosis)
                {
                    _remittanceResponse.Diagnoses.Add(new Diagnosis
                                                          {
                                                              Code = d.Code,
                                                              Name = d.Name
                                                          });
                }
            }

            //Add attachements
            if (header.ListOfAttachements.Count > 0)
            {
                // HasAttachments is only ever set to true here and is never cleared, so a value
                // set earlier stays when the header has no attachments.
                this.RemittanceInfo.HasAttachments = true;
            }

            var fileController = new FileController();

            var files = new List<FileData>();
            foreach (Attachements attachment in header.ListOfAttachements)
            {
                // An attachment that already has a FileGuid, as GetDataFromKixml loads them, is
                // fetched from the stored file. Any other attachment is converted from its
                // in-memory content.
                FileData fileData = attachment.FileGuid.HasValue ? fileController.GetFileData(attachment.FileGuid.Value) : attachment.ConvertToFileData();
                files.Add(fileData);
            }
            // Files is assigned before SaveFileDataToFileTable receives this object. Each returned
            // row's Guid becomes an attachment id, which LinkFilesToJournalRow and
            // GetDataFromKixml later use to find the stored files.
            this.Files = files;
            //Save the attached data in FileTable
            foreach (var row in fileController.SaveFileDataToFileTable(this))
            {
                _remittanceResponse.AttachementIds.Add(row.Guid);
            }

            using (var ms = new MemoryStream())
            {
                // UTF8Encoding(false) writes no byte-order mark, so the decoded string starts
                // directly with the XML declaration instead of an invisible BOM character. The
                // same encoding object decodes the buffer below.
                var xWriterSettings = new XmlWriterSettings { ConformanceLevel = ConformanceLevel.Document, Encoding = new UTF8Encoding(false) };
                using (XmlWriter writer = XmlWriter.Create(ms, xWriterSettings))
                {
                    var serializer = new XmlSerializer(_remittanceResponse.GetType());
                    serializer.Serialize(writer, _remittanceResponse);

                    return xWriterSettings.Encoding.GetString(ms.ToArray());
                }
            }
        }

        /// <summary>
        /// Returns sender or recipient if syntax fits KI standard
        /// </summary>
        /// <returns></returns>
        internal string FormattedSenderId()
        {
            // KI messages return the employee number even when it is empty. Other messages return
            // ReferringTreaterId, or the resource placeholder text when that id is null or empty.
            if (IsKiMessage())
            {
                return RemittanceInfo.ReferringTreaterEmployeeNumber;
            }

            if (!String.IsNullOrEmpty(RemittanceInfo.ReferringTreaterId))
            {
                return RemittanceInfo.ReferringTreaterId;
            }

            return Resources.strIdIsMissingMessage;
        }

        /// <summary>
        /// Mirrors FormattedSenderId for the receiver. It returns the KI employee number, then the
        /// receiver treater id, then the missing-id placeholder.
        /// </summary>
        internal string FormattedReceiverId()
        {
            if (IsKiMessage())
            {
                return RemittanceInfo.RecieverTreaterEmployeeNumber;
            }

            if (!String.IsNullOrEmpty(RemittanceInfo.ReceiverTreaterId))
            {
                return RemittanceInfo.ReceiverTreaterId;
            }

            return Resources.strIdIsMissingMessage;
        }

		/// <summary>
		/// If used to check if Parts.IsPatientIdentificationOK in NoteForm.cs
		/// </summary>
        public bool IsPatientIdentificationOK
        {
            // FNR passes when PatientSSN is not exactly "", so a null value also passes. HNR and
            // DNR pass when PatientNumber parses as an Int64: "12345" passes and "12a" fails.
            // Every other type is false.
            get
            {
                if (RemittanceInfo == null) GetDataFromKITHXML();
                switch (RemittanceInfo.PatientNumberType)
                {
                    case "FNR": //Fødselsnummer
                        if (RemittanceInfo.PatientSSN != "") return true;
                        break;

                    case "HNR": //Hjelpenr.
                        long nonsocial;
                        if (Int64.TryParse(RemittanceInfo.PatientNumber, out nonsocial)) return true;
                        break;

                    case "DNR": //D-nummer
                        long dnumber;
                        if (Int64.TryParse(RemittanceInfo.PatientNumber, out dnumber)) return true;
                        break;

                    default:
                        return false;
                }
                return false;
            }
        }

		/// <summary>
		/// Returns a patient description depending on if the user has set it as Fodselsnummer, D-nummer or Hjelpenummer
		/// </summary>
        public string PatientIdentificationDescription
        {
            get
            {
                // The constructors always create RemittanceInfo, so this reload runs only if a
                // caller has set RemittanceInfo to null. It then uses the XML reader regardless of
                // MessageType.
                if (RemittanceInfo == null) GetDataFromKITHXML();

                StringBuilder description = new StringBuilder();
                // FNR gives one line "FNR: <ssn>". Other types give three lines: type and number,
                // then "Birthdate:" with PatientSSN, which the XML reader fills with the date of
                // birth when present, then the sex text.
                if (RemittanceInfo.PatientNumberType == "FNR")
                {
                    //Fodselsnummer
                    description.AppendLine(RemittanceInfo.PatientNumberType + ": " + RemittanceInfo.PatientSSN);
                }
                else
                {
                    //Hjelpnr
                    description.AppendLine(RemittanceInfo.PatientNumberType + ": " + RemittanceInfo.PatientNumber);
                    description.AppendLine("Birthdate: " + RemittanceInfo.PatientSSN);
                    description.AppendLine("Sex: " + RemittanceInfo.PatientSex);
                }
                return description.ToString();
            }
        }

        public string PatientName
        {
            get
            {
                // Prefers the KI object when one exists. Otherwise it scans the encoded content
                // for ServRprt/Patient/Name, keeps the last match, and returns "" when there is
                // none.
                if (_remittanceResponse != null) return _remittanceResponse.Patient.PatientName;

                var patientQuery = from p in ConvertBase64ToXml().Descendants("ServRprt")
                                   let patient = p.Element("Patient")
                                   where patient != null
                                   select (string)p.Element("Patient").Element("Name") ?? "";


                var patientName = "";
                foreach (var q in patientQuery)
                {
                    patientName = q;
                }

                return patientName;
            }
        }
        
        /// <summary>
        /// property that tells if the patients address is protected :) red.
        /// </summary>
        public byte AddressProtection
        {
            get
            {
                if (RemittanceInfo == null) GetDataFromKITHXML();
                // The protection level is looked up by ServReq_ID. With no id the result is 0,
                // which is also the default for messages whose ServReq was not read.
                if (!String.IsNullOrEmpty(RemittanceInfo.ServReq_ID))
                {
                    return OPUS.BusinessLogic.Helpers.AddressProtection.GetAddressProtection(RemittanceInfo.ServReq_ID);
                }
                return 0;
            }
        }


        /// <summary>
        /// Property to be used when sending messages, determin if Sender info is complete
        /// </summary>
        public Boolean IsSenderInfoOK
        {
            get
            {
                if (RemittanceInfo == null) GetDataFromKITHXML();
                // For KI messages the only test is whether _remittanceResponse exists. That is
                // true after ToKiXml or GetDataFromKixml, regardless of field content.
                if (IsKiMessage())
                {
                    return _remittanceResponse != null;
                }
                else 
                {
                    // Messages that are NOT_SENT or RECEIVED skip the completeness check entirely
                    // and count as complete.
                    if(MessageStatus == MessageStatusEnum.NOT_SENT || MessageStatus == MessageStatusEnum.RECEIVED) return true;
                    if (String.IsNullOrEmpty(RemittanceInfo.InstNumber) || String.IsNullOrEmpty(RemittanceInfo.InstName))
                    {
                        return false;
                    }

                    // Requires the institution number and name, plus either a department name with
                    // HerId or a treater id with name. For example, InstNumber "1", InstName "A",
                    // DepartmentHerId "" and treater "5"/"N" passes through the second pair.
                    if (
                        (!String.IsNullOrEmpty(RemittanceInfo.DepartmentName) && !String.IsNullOrEmpty(RemittanceInfo.DepartmentHerId)) ||
                        (!string.IsNullOrEmpty(RemittanceInfo.ReferringTreaterId) && !string.IsNullOrEmpty(RemittanceInfo.ReferringTreaterName))
                        )
                    {
                        return true;
                    }

                    return false;
                }
            }
        }

        internal bool IsKiMessage()
        {
            return MessageType == ExternalMessageTypesEnum.Remittance_KI || MessageType == ExternalMessageTypesEnum.RemittanceResponse_KI;
        }

        /// <summary>
        /// Property to be used be sending messages, determin if Reciever info is complete
        /// </summary>
        public Boolean IsRecieverInfoOK
        {
            get
            {
                if (RemittanceInfo == null) GetDataFromKITHXML();
                if (IsKiMessage())
                {
                    return _remittanceResponse != null;
                }
                else 
                {
                    // Same status shortcut as IsSenderInfoOK: NOT_SENT and RECEIVED messages
                    // always count as complete.
                    if (MessageStatus == MessageStatusEnum.NOT_SENT || MessageStatus == MessageStatusEnum.RECEIVED) return true;

                    if (String.IsNullOrEmpty(RemittanceInfo.ReciverInstName) || String.IsNullOrEmpty(RemittanceInfo.ReciverInstNumber))
                    {
                        return false;
                    }

                    if (
                        (!String.IsNullOrEmpty(RemittanceInfo.ReciverDepartmentName) && !String.IsNullOrEmpty(RemittanceInfo.ReciverDepartmentHerId)) ||
                        (!string.IsNullOrEmpty(RemittanceInfo.ReceiverTreaterId) && !string.IsNullOrEmpty(RemittanceInfo.ReceiverTreaterName))
                        )
                    {
                        // After the field check passes, each filled id must also exist according
                        // to the Facade lookups, and any failed lookup gives false. For example, a
                        // known department plus an unknown ReceiverTreaterId fails. Empty ids are
                        // not looked up.
                        if (!String.IsNullOrEmpty(RemittanceInfo.ReceiverTreaterId) && !Facade.RemittanceResponse.CheckReceiverEmployeeExists(this))
                        {
                            return false;
                        };

                        if (!String.IsNullOrEmpty(RemittanceInfo.ReciverDepartmentHerId) && !Facade.RemittanceResponse.CheckReceiverCompanyExists(this))
                        {
                            return false;
                        };

                        return true;
                    }

                    return false;
                }
            }
        }

        /// <summary>
        /// Returns a string with HerId code and Service name, if present,otherwise stays empty
        /// </summary>
        public string ReceiverServiceName
        {
            get
            {
                // Uses the MessageType-dispatched GetDataFromXML, unlike most properties here. The
                // result is the HerId and name joined by one space, such as "123 Name", or "" for
                // non-service receivers.
                if (RemittanceInfo == null) GetDataFromXML();
                if (RemittanceInfo.ReceiverIsService)
                {
                    var id = RemittanceInfo.ReceiverServiceHerIdNumber;
                    var service = RemittanceInfo.ReceiverServiceName;
                    return id + " " + service;
                }
                return "";
            }
        }
          /// <summary>
        /// Returns a string with HerId code and Service name, if present,otherwise stays empty
        /// </summary>
        public string SenderServiceName
        {
            get
            {
                if (RemittanceInfo == null) GetDataFromXML();
                // Same format for the sender: for example, ServiceHerIdNumber "123" and
                // ServiceName "Name" give "123 Name". Non-service senders give "".
                if (RemittanceInfo.IsService)
                {
                    var id = RemittanceInfo.ServiceHerIdNumber;
                    var service = RemittanceInfo.ServiceName;
                    return id + " " + service;
                }
                return "";
            }

        }

        /// <summary>
        /// This is the new method that will be called when needing the senderInfoDescription. It was created this way to decouple
        /// the sender information logic from the ToolTipHelper old way. 
        /// </summary>
        public string SenderInformationDescriotion
        {
            get
            {
                if (RemittanceInfo == null) GetDataFromXML();
                // The text comes entirely from the tooltip helper, which was created with this
                // instance and reads its current RemittanceInfo.
                return _toolTipHelper.GetSenderInformationDescription();
            }
        }

        private string GetFormattedPersonName()
        {
            // KI messages return the KI name even when it is empty. Others return the referring
            // treater's name or the missing-name resource text.
            if (IsKiMessage()) return RemittanceInfo.ReferingTreaterKiName;

            if (!string.IsNullOrEmpty(RemittanceInfo.ReferringTreaterName))
                return RemittanceInfo.ReferringTreaterName;

            return Resources.strNameIsMissingMessage;
        }

        internal string MissingHerIdReplacement()
        {
            // Lets display code show nothing for KI messages and a visible placeholder for the
            // other formats.
            if (IsKiMessage()) return "";
            return Resources.strIdIsMissingMessage;
        }

        /// <summary>
        /// This is the new method that will be called when needing the recieverInfoDescription. It was created this way to decouple
        /// the sender information logic from the ToolTipHelper old way. 
        /// </summary>
        public string RecieverInformationDescription
        {
            get
            {
                if (RemittanceInfo == null) GetDataFromKITHXML();
                return _toolTipHelper.GetRecieverInformationDescription();
            }
        }

        public string CopyRecieverInformationDescription
        {
            get
            {
                if (RemittanceInfo == null) GetDataFromKITHXML();
                StringBuilder sb = new StringBuilder();

                //Make sure there are copyrecievers
                if (RemittanceInfo.CopyRecipients.Count < 1)
                {
                    sb.AppendLine("No copies sent:");
                }
                else
                {
                    for (int i = 0; i < RemittanceInfo.CopyRecipients.Count; i++)
                    {
                        sb.AppendLine("Copy receiver: " + (i + 1));
                        sb.AppendLine("");
                        sb.AppendLine(Resources.strOrganisation + " " + RemittanceInfo.CopyRecipients[i].InstName);
                        if (!String.IsNullOrEmpty(RemittanceInfo.CopyRecipients[i].DepartmentName))
                        {
                            sb.AppendLine("");
                            sb.AppendLine(Resources.strDepartment + " " + RemittanceInfo.CopyRecipients[i].DepartmentName);
                        }
                        if (!String.IsNullOrEmpty(RemittanceInfo.CopyRecipients[i].PersonName))
                        {
                            sb.AppendLine("");
                            sb.AppendLine(Resources.strTreater + " " + RemittanceInfo.CopyRecipients[i].PersonName);
                        }
                        sb.AppendLine("");
                    }
                }
                return sb.ToString();
            }
        }

        public int ResponseCount { get; set; }

        public DateTime? BookedForTreatment { get; set; }

        /// <summary>
        /// Property that returns message type, decoded as string version
        /// </summary>
        public string ServReq
        {
            get
            {
                string responseType = "";
                // Only RemittanceResponse_KI reads the KI object, which must already be set. Every
                // other type, Remittance_KI included, scans the encoded content and keeps the last
                // ServRprt ServType V.
                if (MessageType == ExternalMessageTypesEnum.RemittanceResponse_KI)
                {
                    responseType = _remittanceResponse.RequestType;
                }
                else
                {
                    foreach (var pi in from servReq in ConvertBase64ToXml().Descendants("ServRprt")
                                   select new
                                       {
                                           type = (string) servReq.Element("ServType").Attribute("V") ?? ""
                                       })
                    {
                        responseType = pi.type;
                    }
                }
                // "N", "C", "M" and "A" map to the matching resource strings. Any other code,
                // including "", returns the literal "Undefined".
                switch (responseType)
                {
                    case "N":
                        return Resources.RemittanceNew;
                    case "C":
                        return Resources.RemittanceCancel;
                    case "M":
                        return Resources.RemittanceModify;
                    case "A":
                        return Resources.RemittanceAdd;
                    default:
                        return "Undefined";
                }
            }
        }

        /// <summary>
        /// Property that returns a RemittanceStatusEnum values depending on the message status. Note that this is just a stub
        /// method that will need proper implementation if the remittancestatus is going to be used. The implementatino here is just
        /// preservered from the old implementation in order to not break anything when the two status properties were merged.
        /// </summary>
        public RemittanceStatusEnum RemittanceStatus
        {
            // The getter always returns NOT_SET and the setter discards its value, so assignments
            // have no effect.
            get { return RemittanceStatusEnum.NOT_SET; }
            set { }
        }

        public DateTime RemittanceDeadline
        {
            // Always DateTime.MinValue. Assigned values are discarded.
            get { return DateTime.MinValue; }
            set { }
        }

        private RemittanceInfo GetDataFromKixml()
        {
           
            // Reads XmlMessage as plain XML text, whereas GetDataFromKITHXML goes through
            // ConvertBase64ToXml. Malformed XML makes the deserializer throw, and nothing here
            // catches it.
            _remittanceResponse = DeserializeKiRemittanceResponseFromXml(XmlMessage);

            if (RemittanceInfo == null) RemittanceInfo = new RemittanceInfo();
            RemittanceInfo.PatientName = _remittanceResponse.Patient.PatientName;
            RemittanceInfo.PatientAddress1 = _remittanceResponse.Patient.Address;
            RemittanceInfo.PatientPostcode = _remittanceResponse.Patient.PostalAddress;
            RemittanceInfo.PatientCity = _remittanceResponse.Patient.City;
            // KI patients are always recorded as FNR. As a result IsPatientIdentificationOK only
            // checks that PatientSSN is non-empty, and PatientIdentificationDescription prints a
            // single line.
            RemittanceInfo.PatientNumberType = "FNR";
            RemittanceInfo.PatientSSN = _remittanceResponse.Patient.PatientID;
            RemittanceInfo.PatientPhone = _remittanceResponse.Patient.Phone1;
            RemittanceInfo.PatientPhone2 = _remittanceResponse.Patient.Phone2;
            // Stores the enum's integer as text: (Sex)1 becomes "1". This is the form ToKiXml
            // parses back.
            RemittanceInfo.PatientSex = ((int)_remittanceResponse.Patient.PatientSex).ToString();

            // A service flag in the KI message is honoured only when TbaHelper also accepts the
            // ServiceHerIdNumber. Otherwise the sender is treated as an institution and the
            // service fields are blanked.
            if (_remittanceResponse.Sender.IsService && TbaHelper.IsServiceHerId(_remittanceResponse.Sender.ServiceHerIdNumber))
            {
                RemittanceInfo.IsService = true;
                RemittanceInfo.InstName = "";
                RemittanceInfo.InstNumber = "";
                RemittanceInfo.DepartmentHerId = _remittanceResponse.Sender.DepartmentHerId;
                RemittanceInfo.ServiceName = _remittanceResponse.Sender.ServiceName;
                RemittanceInfo.ServiceHerIdNumber = _remittanceResponse.Sender.ServiceHerIdNumber;
            }
            else
            {
                RemittanceInfo.IsService = false;
                RemittanceInfo.InstName = _remittanceResponse.Sender.OrganisationName;
                RemittanceInfo.InstNumber = _remittanceResponse.Sender.OrganisationNumber;
                RemittanceInfo.ServiceName = "";
                RemittanceInfo.ServiceHerIdNumber = "";
            }

            RemittanceInfo.InstActorId = _remittanceResponse.Sender.OrganisationID;

            RemittanceInfo.DepartmentName = _remittanceResponse.Sender.DepartmentName;
            RemittanceInfo.DepartmentActorId = _remittanceResponse.Sender.DepartmentID.ToString();
            RemittanceInfo.DepartmentTypeId = "";

            // Same rule for the receiver. In the service branch, the receiver department actor id
            // and treater fields are not assigned, so they keep any earlier values.
            if (_remittanceResponse.Reciever.IsService && TbaHelper.IsServiceHerId(_remittanceResponse.Reciever.ServiceHerIdNumber))
            {
                RemittanceInfo.ReceiverIsService = true;
                RemittanceInfo.ReciverInstName = "";
                RemittanceInfo.ReciverInstNumber = "";
                RemittanceInfo.ReciverDepartmentHerId = _remittanceResponse.Reciever.DepartmentHerId;
                RemittanceInfo.ReceiverServiceName = _remittanceResponse.Reciever.ServiceName;
                RemittanceInfo.ReceiverServiceHerIdNumber = _remittanceResponse.Reciever.ServiceHerIdNumber;
            }
            else
            {
                RemittanceInfo.ReceiverIsService = false;
                RemittanceInfo.ReciverInstName = _remittanceResponse.Reciever.OrganisationName;
                RemittanceInfo.ReciverInstNumber = _remittanceResponse.Reciever.OrganisationNumber;
                RemittanceInfo.ReceiverDepartmentActorID = _remittanceResponse.Reciever.DepartmentID.ToString();
                RemittanceInfo.ReceiverServiceName = "";
                RemittanceInfo.ReceiverServiceHerIdNumber = "";
                RemittanceInfo.ReceiverTreaterName = _remittanceResponse.Reciever.RecievingTreater;
                RemittanceInfo.ReceiverTreaterId = _remittanceResponse.Reciever.RecievingTreaterID.ToString();
                RemittanceInfo.RecieverTreaterTitle = _remittanceResponse.Reciever.RecievingTreaterTitle;
                RemittanceInfo.RecieverTreaterEmployeeNumber = _remittanceResponse.Reciever.RecievingTreaterEmployeeNumber;
            }
            
            RemittanceInfo.ReciverDepartmentName = _remittanceResponse.Reciever.DepartmentName;

            // This overwrites the sender's InstActorId set above. After this method the field
            // holds the receiver's organisation id.
            RemittanceInfo.InstActorId = _remittanceResponse.Reciever.OrganisationID;

            RemittanceInfo.RecieverStudentName = _remittanceResponse.Reciever.RecievingStudent;
            RemittanceInfo.RecieverStudentEmployeeNumber = _remittanceResponse.Reciever.RecievingStudentEmployeeNumber;


            // Stored as GUID text. A later ToKiXml without a held remittance can Guid.Parse it
            // back, and AddressProtection looks the patient up by it.
            RemittanceInfo.ServReq_ID = _remittanceResponse.ParentRemittanceId.ToString();

            // The copy list is rebuilt from scratch, each entry marked SEND_INTERNALLY. Numeric
            // ids become text, and ids the KI object lacks are set to "".
            RemittanceInfo.CopyRecipients = new ObservableCollection<MessageRecipients>();

            foreach (Reciever r in _remittanceResponse.CopyRecievers)
            {
                RemittanceInfo.CopyRecipients.Add(new MessageRecipients
                                                      {
                                                          DepartmentActorId = r.DepartmentID.ToString(),
                                                          DepartmentOrgNo = r.DepartmentNumber,
                                                          DepartmentId = "",
                                                          DepartmentName = r.DepartmentName,
                                                          DepartmentTypeId = "",
                                                          InstID = "",
                                                          InstOrgNo = r.OrganisationNumber,
                                                          InstName = r.OrganisationName,
                                                          InstTypeId = "",
                                                          InstActorId = r.OrganisationID,
                                                          MessageSendMode = MessageSendModeEnum.SEND_INTERNALLY, 
                                                          PersonId = r.RecievingTreaterID.ToString(),
                                                          PersonName = r.RecievingTreater,
                                                      });
            }

            RemittanceInfo.ListOfAttachements = new ObservableCollection<Attachements>();
            // Each stored file is fetched by id and converted. Its FileGuid is kept so that a
            // later ToKiXml fetches the stored file again instead of converting in-memory content.
            // HasAttachments is only set when ids exist.
            if (_remittanceResponse.AttachementIds.Count > 0)
            {
                var fileController = new FileController();
                RemittanceInfo.HasAttachments = true;
                foreach (var attachment in _remittanceResponse.AttachementIds)
                {
                    var fileData = fileController.GetFileData(attachment);
                    var tempAttachement = fileData.ConvertToAttachements();
                    tempAttachement.FileGuid = attachment;
                    RemittanceInfo.ListOfAttachements.Add(tempAttachement);
                }
            }

            // The content fields are mapped after RemittanceInfo is filled. The returned
            // RemittanceInfo is the same instance held by this object.
            MapFromKIRemittanceResponseToRemittanceResponse();
            
            return RemittanceInfo;
        }

        private void MapFromKIRemittanceResponseToRemittanceResponse()
        {
            Findings = _remittanceResponse.Findings;
            ResponseJudgment = _remittanceResponse.Assessment;
            InformationToPatient = _remittanceResponse.InformationToPatient;
            EarlierDiseases = _remittanceResponse.PreviousDisease;
            CAVE = _remittanceResponse.Cave;
            ReasonForRemittance = _remittanceResponse.RemittanceReason;
            ResponseTreatments = _remittanceResponse.PerformedTreatments;
            // Both collections are new ObservableCollections copied from the KI lists. Adding or
            // removing entries here leaves the KI object's lists unchanged, although the item
            // objects are shared.
            Diagnosis = new ObservableCollection<Diagnosis>(_remittanceResponse.Diagnoses);
            IsPharmaceuticalsUnstructured = false; //Remittanceresponses in KI is as default structured. Thus we set this to false.
            Pharmaceuticals = new ObservableCollection<Medication>(_remittanceResponse.Medications);
            ReportedEventStartDate = _remittanceResponse.TreatmentStartDate;
            ReportedEventEndDate = _remittanceResponse.TreatmentEndDate;
            ServRprt_ServType = _remittanceResponse.RequestType;
            ServRprt_Status = _remittanceResponse.Status;
        }

        private KiRemittanceResponse DeserializeKiRemittanceResponseFromXml(string kiRemittanceResponseXml)
        {
            var sr = new KiRemittanceResponse();
            using (var readers = new StringReader(kiRemittanceResponseXml))
            {
                // DtdProcessing.Ignore skips a DOCTYPE instead of throwing, which the default
                // Prohibit setting would do. The empty instance above only supplies the type for
                // the serializer.
                using (var reader = XmlReader.Create(readers, new XmlReaderSettings { DtdProcessing = DtdProcessing.Ignore, ConformanceLevel = ConformanceLevel.Document }))
                {
                    var serializer = new XmlSerializer(sr.GetType());
                    return (KiRemittanceResponse)serializer.Deserialize(reader);
                }
            }
        }

    
        public RemittanceInfo GetDataFromXML()
        {
            // Only RemittanceResponse_KI uses the KI reader. Remittance_KI goes to the XML reader,
            // even though IsKiMessage counts both types as KI.
            if (MessageType == ExternalMessageTypesEnum.RemittanceResponse_KI)
            {
                return GetDataFromKixml();
            }
            else
            {
                return GetDataFromKITHXML();
            }
        }

        /// <summary>
        /// Parses the encoded content and fills the text fields, patient, sender, receiver, service
        /// report, medications, diagnoses, copy recipients and attachments. Most loops assign
        /// inside foreach, so the last match wins. Any exception not caught by an inner try is
        /// rethrown as a plain Exception carrying only the prefixed message text.
        /// </summary>
        private RemittanceInfo GetDataFromKITHXML()
        {
            try
            {
                var xml = ConvertBase64ToXml();

                if (RemittanceInfo == null) RemittanceInfo = new RemittanceInfo();

                //CAVE
                CAVE = "";
                // Every InfItem must have a Type element, because the where clause reads its
                // attribute directly. An InfItem without Type throws, and the outer catch turns
                // that into the wrapped exception.
                foreach (var cave in from p in xml.Descendants("InfItem")
                                     where
                                         ((string) p.Element("Type").Attribute("V") == "CAVE") &&
                                         (p.Element("Observation") != null)
                                     select new {Description = (string) p.Element("Observation").Element("Description") ?? ""})
                {
                    CAVE += cave.Description;
                }

                // Every Comment must have a Heading, since its V attribute is read without a null
                // check. The last VU comment wins.
                foreach (var op in from f in xml.Descendants("Comment")
                                   where
                                       (string) f.Element("Heading").Attribute("V") == "VU"
                                   select new {TextResultValue = (string) f.Element("TextResultValue") ?? ""})
                {
                    ResponseJudgment = op.TextResultValue;
                }


                // Operasjonstegn (and) in KITH, in some syntaxes AH (ResponseJudgement) and OP (Operationstechnic) are 
                // found as two seperate comments. They should, according to rv571 be concatenated, if present.
                foreach (var op in from f in xml.Descendants("Comment")
                                   where
                                       (string)f.Element("Heading").Attribute("V") == "OP"
                                   select new { TextResultValue = (string)f.Element("TextResultValue") ?? "" })
                {
                    // ResponseJudgment is not reset before these loops, so with no VU comment the
                    // OP text is appended to whatever value was there before. A null prefix
                    // concatenates as empty: null + "x" gives "x".
                    ResponseJudgment = ResponseJudgment + op.TextResultValue;
                }

                try
                {
                    // The local variable shares the property's name, so the property is reached
                    // through this. The first AH comment wins, and the inner catch leaves the
                    // previous value on any failure.
                    XElement ReasonForRemittance = xml.Descendants("TextResultValue").Where(f => f.Parent != null && f.Parent.Element("Heading") != null && (string)f.Parent.Element("Heading").Attribute("V") == "AH").FirstOrDefault();
                    if (ReasonForRemittance != null)
                    {
                        this.ReasonForRemittance = ReasonForRemittance.Value;
                    }
                }
                catch (Exception) { }

                //Tidligere sykdommer / Diseases
                EarlierDiseases = "";
                foreach (var x in from f in xml.Descendants("Comment")
                                  where
                                      ((string)f.Element("Heading").Attribute("V") == "TS")
                                  select new { TextResultValue = (string)f.Element("TextResultValue") ?? "" })
                {
                    // The last TS comment sets the base value, which was reset to "" just above.
                    // The ANAM loop below then appends its descriptions.
                    EarlierDiseases = x.TextResultValue;
                }

                foreach (var pi in from res in xml.Descendants("InfItem")
                                   where
                                       ((string)res.Element("Type").Attribute("V") == "ANAM") && (res.Element("Observation") != null)
                                   select new { Description = (string)res.Element("Observation").Element("Description") ?? "" })
                {
                    EarlierDiseases += pi.Description;
                }


                foreach (var op in from f in xml.Descendants("Comment")
                                   where
                                       (string)f.Element("Heading").Attribute("V") == "IP"
                                   select new { TextResultValue = (string)f.Element("TextResultValue") ?? "" })
                {

                    // InformationToPatient and ResponseTreatments below are not reset first, so
                    // with no IP or FO comment they keep their previous values.
                    InformationToPatient = op.TextResultValue;
                }

                foreach (var op in from f in xml.Descendants("Comment")
                                   where
                                       (string)f.Element("Heading").Attribute("V") == "FO"
                                   select new { TextResultValue = (string)f.Element("TextResultValue") ?? "" })
                {
                    ResponseTreatments = op.TextResultValue;
                }

                Findings = "";
                foreach (var op in from f in xml.Descendants("Comment")
                                   where
                                       (string)f.Element("Heading").Attribute("V") == "FU"
                                   select new { TextResultValue = (string)f.Element("TextResultValue") ?? "" })
                {
                    // Findings was reset to "" just above. The last FU comment sets the base, and
                    // every FUNN observation is then appended, so FU "a" with FUNN "b" gives "ab".
                    Findings = op.TextResultValue;
                }

                foreach (var pi in from res in xml.Descendants("InfItem")
                                   where
                                       ((string)res.Element("Type").Attribute("V") == "FUNN") && (res.Element("Observation") != null)
                                   select new { Description = (string)res.Element("Observation").Element("Description") ?? "" })
                {
                    Findings += pi.Description;
                }

                // Stays true unless an FNR patient id is found. The alternative ids, sex and date
                // of birth are read only while it is true.
                bool noFnrFound = true;

                foreach (var p in from p in xml.Descendants("Patient")
                                  select new { Name = (string)p.Element("Name") ?? "" })
                {
                    RemittanceInfo.PatientName = p.Name;
                }

                foreach (var pa in from p in xml.Descendants("Patient")
                                   let Adress = p.Element("Address")
                                   where Adress != null
                                   select new { Address1 = (string)Adress.Element("StreetAdr") ?? "", PostalCode = (string)Adress.Element("PostalCode") ?? "", City = (string)Adress.Element("City") ?? "" })
                {
                    RemittanceInfo.PatientAddress1 = pa.Address1;
                    RemittanceInfo.PatientPostcode = pa.PostalCode;
                    RemittanceInfo.PatientCity = pa.City;
                }

                foreach (var ph in from p in xml.Descendants("Patient")
                                   let Address = p.Element("Address")
                                   where Address != null && Address.Element("TeleAddress") != null
                                   select new { phone = Address.Element("TeleAddress") != null ? Address.Element("TeleAddress").Attribute("V").Value : string.Empty })
                {
                    // Each TeleAddress V is appended to the existing PatientPhone with no
                    // separator, so two numbers "1" and "2" give "12".
                    RemittanceInfo.PatientPhone += ph.phone;
                }

                try
                {
                    // A Patient without TypeOffId throws inside this loop. The catch ends the loop
                    // there, leaving noFnrFound true unless an earlier Patient matched.
                    foreach (var p in from p in xml.Descendants("Patient")
                                      where (string)p.Element("TypeOffId").Attribute("V") == "FNR"
                                      select new { PatinetNumberType = "FNR", PersonalNo = (string)p.Element("OffId") ?? "" })
                    {
                        RemittanceInfo.PatientNumberType = p.PatinetNumberType;
                        RemittanceInfo.PatientSSN = p.PersonalNo;
                        noFnrFound = false;
                    }
                }
                catch (Exception) { }

                // Order matters in this branch: HNR, then DNR, then sex, then date of birth. When
                // DateOfBirth is present it replaces the D-number just stored in PatientSSN, which
                // is why the description labels that field as the birthdate.
                if (noFnrFound)
                {
                    try
                    {
                        foreach (var pa in from p in xml.Descendants("Patient")
                                           let DateOfBirth = p.Element("DateOfBirth")
                                           where (string)p.Element("TypeOffId").Attribute("V") == "HNR"
                                           select new { PatinetNumberType = "HNR", HelpNumber = (string)p.Element("OffId") ?? "" })
                        {
                            RemittanceInfo.PatientNumberType = pa.PatinetNumberType;
                            RemittanceInfo.PatientNumber = pa.HelpNumber;
                        }
                    }
                    catch (Exception) { }
                    try
                    {
                        foreach (var p in from p in xml.Descendants("Patient") where (string)p.Element("TypeOffId").Attribute("V") == "DNR" select new { PatinetNumberType = "DNR", DNumber = (string)p.Element("OffId") ?? "" })
                        {
                            RemittanceInfo.PatientNumberType = p.PatinetNumberType;
                            RemittanceInfo.PatientNumber = p.DNumber;
                            RemittanceInfo.PatientSSN = p.DNumber;
                        }
                    }
                    catch (Exception) { }

                    //Retrieve SEX if exist
                    try
                    { 
                        foreach (var p in from p in xml.Descendants("Patient") where p.Element("Sex") != null select new { Sex = (string)p.Element("Sex").Attribute("V") ?? ""})
                        {
                            RemittanceInfo.PatientSex = p.Sex;
                        }
                    }
                    catch (Exception) { }

                    
                    try
                    {
                        foreach (var p in from p in xml.Descendants("Patient") where p.Element("DateOfBirth") != null select new { DateOfBirth = (string)p.Element("DateOfBirth").Attribute("V") ?? ""})
                        {
                            RemittanceInfo.PatientSSN = p.DateOfBirth;
                        }
                    }
                    catch (Exception) { }
                }
             

              
                // Matches Inst elements two levels below ServProvider. The last match wins. This
                // must run before the Dept loop below, which moves these values when the
                // department is a service.
                foreach (var x in from o in xml.Descendants("Inst")
                                  where
                                      o.Parent.Parent.Name == "ServProvider"
                                  select new { OrganisationName = (string)o.Element("Name") ?? "", Id = (string)o.Element("Id") ?? "" })
                {
                    RemittanceInfo.InstName = x.OrganisationName;
                    RemittanceInfo.InstNumber = x.Id;
                }

                // This first copy list stores names only. It is replaced by a new collection
                // further down.
                RemittanceInfo.CopyRecipients = new ObservableCollection<MessageRecipients>();
              
                foreach (var x in from c in xml.Descendants("HCP")
                                  where
                                      c.Parent.Name == "CopyDest" && c.Element("Inst") != null
                                  select new
                                      {
                                          InstId = (string)c.Element("Inst").Element("Id") ?? "",
                                          EnterpriseName = (string)c.Element("Inst").Element("Name") ?? "",
                                          BusinessID = c.Element("Inst").Element("Dept") != null
                                                           ? c.Element("Inst").Element("Dept").Element("Id").Value
                                                           : string.Empty,
                                          BusinessName = c.Element("Inst").Element("Dept") != null
                                                             ? c.Element("Inst").Element("Dept").Element("Name").Value
                                                             : string.Empty,
                                          BusinessTypeID = c.Element("Inst").Element("Dept") != null
                                                               ? c.Element("Inst").Element("Dept").Element("TypeId").Attribute("V").Value
                                                               : string.Empty,
                                          EmployeeID = c.Element("Inst").Element("HCPerson") != null
                                                           ? c.Element("Inst").Element("HCPerson").Element("Id").Value
                                                           : string.Empty,
                                          EmployeeName = c.Element("Inst").Element("HCPerson") != null
                                                             ? c.Element("Inst").Element("HCPerson").Element("Name").Value
                                                             : string.Empty,
                                          EmployeeTypeID = c.Element("Inst").Element("HCPerson") != null
                                                               ? c.Element("Inst").Element("HCPerson").Element("TypeId").Attribute("V").Value
                                                               : string.Empty,
                                      })
                {
                    var recipient = new MessageRecipients();
                    recipient.InstName = x.EnterpriseName;
                    recipient.DepartmentName = x.BusinessName;
                    recipient.PersonName = x.EmployeeName;

                    RemittanceInfo.CopyRecipients.Add(recipient);
                }
                
                // Both date elements must exist for the ReportedEvent to be considered. Each date
                // is assigned only if it parses.
                foreach (var times in from p in xml.Descendants("ReportedEvent") where p.Element("StartDateTime") != null && p.Element("EndDateTime") != null select new { StartDateTime = (string)p.Element("StartDateTime").Attribute("V") ?? "", EndDateTime = (string)p.Element("EndDateTime").Attribute("V") ?? "" })
                {
                    DateTime xmlStartDate;
                    DateTime xmlEndDate;

                    if (DateTime.TryParse(times.StartDateTime, out xmlStartDate))
                    {
                        this.ReportedEventStartDate = xmlStartDate;
                    }
                    if (DateTime.TryParse(times.EndDateTime, out xmlEndDate))
                    {
                        this.ReportedEventEndDate = xmlEndDate;
                    }
                }

                foreach (var x in from o in xml.Descendants("Dept") where o.Parent.Parent.Parent.Name == "ServProvider" && o.Element("TypeId") != null select new { DepartmentName = (string)o.Element("Name") ?? "", Id = (string)o.Element("Id") ?? "", TypeId = (string)o.Element("TypeId").Attribute("V") ?? "" })
                {
                    // For a service HerId, the institution values read above move into the
                    // department fields, the Dept values become the service, and the institution
                    // is blanked. For example, Inst "A"/"100" with service Dept "S"/"200" gives
                    // ServiceName S, ServiceHerIdNumber 200 and DepartmentHerId 100. ToKITHXml
                    // writes this layout back.
                    if (TbaHelper.IsServiceHerId(x.Id))
                    {
                        RemittanceInfo.IsService = true;
                        //Right now Ifyllingsinstruksen adds Service herId only to department herId which is incorrect. Here we compensetae for that.
                        RemittanceInfo.ServiceName = x.DepartmentName;
                        RemittanceInfo.ServiceHerIdNumber = x.Id;
                        RemittanceInfo.DepartmentName = RemittanceInfo.InstName;
                        RemittanceInfo.DepartmentHerId = RemittanceInfo.InstNumber;
                        RemittanceInfo.DepartmentTypeId = "Her";
                        RemittanceInfo.InstName = ""; //This will be populated last in page actions
                        RemittanceInfo.InstNumber = ""; //This will be populated last in page actions
                    }
                    else
                    {
                        RemittanceInfo.DepartmentName = x.DepartmentName;
                        RemittanceInfo.DepartmentHerId = x.Id;
                        RemittanceInfo.DepartmentTypeId = x.TypeId;
                    }
                }

                foreach (var x in from o in xml.Descendants("HCPerson") where o.Parent.Parent.Parent.Name == "ServProvider" && o.Element("TypeId") != null select new { name = (string)o.Element("Name") ?? "", id = (string)o.Element("Id") ?? "", typeOfId = (string)o.Element("TypeId").Attribute("V") ?? "" })
                {
                    RemittanceInfo.ReferringTreaterName = x.name;
                    RemittanceInfo.ReferringTreaterId = x.id;
                    // ReferringTreaterHerId is filled only when the id type is HER.
                    // ReferringTreaterId always takes the id.
                    if (x.typeOfId == "HER")
                    {
                        RemittanceInfo.ReferringTreaterHerId = x.id;
                    }
                    RemittanceInfo.ReferringTreaterTypeId = x.typeOfId;                
                }

                // The last HCProf under PatRelHCP gives the FastLege name and id. ToKITHXml writes
                // them back under an FLE element.
                foreach (var p in from r in xml.Descendants("HCProf")
                                  where
                                      r.Parent.Parent.Name == "PatRelHCP"
                                  select new { name = (string)r.Element("Name") ?? "", Id = (string)r.Element("Id") ?? "" })
                {
                    RemittanceInfo.FastLegeName = p.name;
                    RemittanceInfo.FastLegeHPR = p.Id;
                }

                foreach (var x in from o in xml.Descendants("Inst")
                                  where
                                      o.Parent.Parent.Name == "Requester"
                                  select new { OrganisationName = (string)o.Element("Name") ?? "", Id = (string)o.Element("Id") ?? "" })
                {
                    // The Requester side fills the receiver institution. This must come before the
                    // Dept loop below, which moves these values for services in the same way as on
                    // the sender side.
                    RemittanceInfo.ReciverInstName = x.OrganisationName;
                    RemittanceInfo.ReciverInstNumber = x.Id;
                }

                foreach (var x in from i in xml.Descendants("Inst")
                                  let dept = i.Element("Dept")
                                  where
                                      dept != null && i.Parent.Parent.Name == "Requester"
                                  select new { DepartmentName = (string)dept.Element("Name") ?? "", Id = (string)dept.Element("Id") ?? "", TypeId = (string)dept.Element("TypeId").Attribute("V") ?? "" })
                {
                    // Same swap as for the sender: a service department takes the institution's
                    // name and number, the Dept becomes the receiver service, and the receiver
                    // institution is blanked.
                    if (TbaHelper.IsServiceHerId(x.Id))
                    {
                        RemittanceInfo.ReceiverIsService = true;
                        RemittanceInfo.ReceiverServiceName = x.DepartmentName;
                        RemittanceInfo.ReceiverServiceHerIdNumber = x.Id;

                        RemittanceInfo.ReciverDepartmentName = RemittanceInfo.ReciverInstName;
                        RemittanceInfo.ReciverDepartmentHerId = RemittanceInfo.ReciverInstNumber;
                        RemittanceInfo.ReceiverDepartmentTypeId = "Her";

                        RemittanceInfo.ReciverInstName = ""; //This will be populated last in page actions
                        RemittanceInfo.ReciverInstNumber = ""; //This will be populated last in page actions
                    }
                    else
                    {
                        RemittanceInfo.ReciverDepartmentHerId = x.Id;
                        RemittanceInfo.ReciverDepartmentName = x.DepartmentName;
                        RemittanceInfo.ReceiverDepartmentTypeId = x.TypeId;
                    }
                }

                //ReceiverTreater
                foreach (var x in from i in xml.Descendants("Inst")
                                   let hcpers = i.Element("HCPerson")
                                   where
                                       hcpers != null && i.Parent.Parent.Name == "Requester" && hcpers.Element("TypeId") != null
                                   select new { PersonName = (string)hcpers.Element("Name") ?? "", PersonId = (string)hcpers.Element("Id") ?? "", PersonTypeId = (string)hcpers.Element("TypeId").Attribute("V") ?? "" })
                {
                    // Only HCPerson elements with a TypeId under the Requester institution count.
                    // The last one wins.
                    RemittanceInfo.ReceiverTreaterName = x.PersonName;
                    RemittanceInfo.ReceiverTreaterId = x.PersonId;
                    RemittanceInfo.ReceiverTreaterTypeId = x.PersonTypeId;
                }

                foreach (var p in from sr in xml.Descendants("ServRprt")
                                  select new
                                  {
                                      Type = (string)sr.Element("ServType").Attribute("V") ?? "",
                                      IssueDate = (string)sr.Element("IssueDate").Attribute("V") ?? "",

                                      Status = (string)sr.Element("Status").Attribute("V") ?? "",
                                      StatusDN = (string)sr.Element("Status").Attribute("DN") ?? "",

                                      ServProvId = (string)sr.Element("ServProvId") ?? "",
                                      MsgDesc = (string)sr.Element("MsgDescr") ?? ""
                                  })
                {
                    RemittanceInfo.ServRprt_ServType = p.Type;
                    // DateTime.Parse throws on an empty or malformed IssueDate. A missing
                    // ServType, IssueDate or Status element also throws. Both cases reach the
                    // outer wrapper and abort the whole read.
                    RemittanceInfo.ServRprt_IssueDate = DateTime.Parse(p.IssueDate);
                    RemittanceInfo.ServRprt_Status = p.Status;
                    RemittanceInfo.ServRprt_StatusDN = p.StatusDN;
                    RemittanceInfo.ServRprt_MsgDescr = p.MsgDesc;
                    RemittanceInfo.ServRprt_ServProvId = p.ServProvId;
                }

                //ServReq elements
                foreach (var p in from req in xml.Descendants("ServReq") where !string.IsNullOrEmpty(req.Element("ServType").Attribute("V").Value) && !string.IsNullOrEmpty(req.Element("IssueDate").Attribute("V").Value) select new { IssueDate = (string)req.Element("IssueDate").Attribute("V") ?? "", MsgDescr = (string)req.Element("MsgDescr") ?? "", Id = (string)req.Element("Id") ?? "", ServType = (string)req.Element("ServType").Attribute("V") ?? "" })
                {
                    // Only a ServReq with non-empty ServType and IssueDate V counts, and the last
                    // one wins. Its Id becomes ServReq_ID, which AddressProtection and ToKiXml
                    // use.
                    RemittanceInfo.ServReq_IssueDate = DateTime.Parse(p.IssueDate);
                    RemittanceInfo.ServReq_MsgDescr = p.MsgDescr;
                    RemittanceInfo.ServReq_ID = p.Id;
                    RemittanceInfo.ServReq_ServType = p.ServType;
                }

                foreach (var pi in from diagn in xml.Descendants("ServReq")
                                   let dia = diagn.Element("Diagnosis")
                                   where
                                       dia != null && !string.IsNullOrEmpty(dia.Element("Concept").Attribute("V").Value)
                                   select new { V = (string)diagn.Element("Diagnosis").Element("Concept").Attribute("V") ?? "", DN = (string)diagn.Element("Diagnosis").Element("Concept").Attribute("DN") ?? "" })
                {
                    ServRprt_ServReq_Diagnosis = pi.V + ", " + pi.DN;
                }

                // Structured entries are Medication elements directly under an InfItem that carry
                // a DrugId. Unit and dosage come from the UnitDose attributes U and V, and are
                // null when either the element or the attribute is missing.
                var medications = from m in xml.Descendants("Medication")
                                  where
                                              m.Parent.Name == "InfItem"
                                              && m.Element("DrugId") != null
                                  select
                                      new
                                      {
                                          name = (string) m.Element("DrugId").Attribute("DN") ?? "",
                                          unit = AttributeHelperMethod(m.Element("UnitDose"), "U"),
                                          dosage = AttributeHelperMethod(m.Element("UnitDose"), "V"),
                                          strenght = (string) m.Element("DosageText") ?? "",
                                      };

                // Structured entries are added first and MEDB entries appended afterwards. A
                // single MEDB item sets the flag, so ToKITHXml would then write every entry,
                // structured ones included, from PharmaceuticalsUnstructured.
                Pharmaceuticals = new ObservableCollection<Medication>();
                foreach (var x in medications)
                {
                    Pharmaceuticals.Add(new Medication
                                            {
                                                Name = x.name,
                                                Unit = x.unit,
                                                Dosage = x.dosage,
                                                Strenght = x.strenght
                                            });
                }

                //Handle Unstructured Pharmaceuticals
                foreach (var x in from m in xml.Descendants("InfItem")
                                  let obs = m.Element("Observation")
                                  where
                                        obs != null && ((string)m.Element("Type").Attribute("V")).Equals("MEDB")
                                  select new { wholeList = (string)obs.Element("Description") ?? "" })
                {
                    IsPharmaceuticalsUnstructured = true;
                    // Commas become spaced bars, so "a,b" becomes "a  |  b".
                    Pharmaceuticals.Add(new Medication { PharmaceuticalsUnstructured = x.wholeList.Replace(",", "  |  ") });
                }

                //Handle diagnosis
                var diagnosis = from di in xml.Descendants("InfItem")
                                let obs = di.Element("Observation")
                                where
                                    obs != null
                                    && obs.Element("CodedDescr") != null
                                    && obs.Element("CodedDescr").Element("Concept") != null
                                    && (((string)di.Element("Type").Attribute("V")).Equals("B")
                                    || ((string)di.Element("Type").Attribute("V")).Equals("H"))
                                select new
                                    {
                                        done = (string) obs.Element("CodedDescr").Element("Concept").Attribute("DN") ?? "",
                                        code = (string) obs.Element("CodedDescr").Element("Concept").Attribute("V") ?? "",
                                    };


                // Each InfItem of type B or H with a coded concept becomes one entry in document
                // order. The code comes from the concept's V attribute and the name from its DN
                // attribute.
                this.Diagnosis = new ObservableCollection<Diagnosis>();
                foreach (var x in diagnosis)
                {
                    Diagnosis.Add(new Diagnosis
                                      {
                                          Code = x.code,
                                          Name = x.done
                                      });
                }

                // Get's the information whom the copied recievers are
                var recievers = from c in xml.Descendants("HCP")
                                let inst = c.Element("Inst")
                                where
                                    inst != null && c.Parent.Name == "CopyDest" && inst.Element("TypeId") != null
                                select new
                                    {
                                        InstId = (string)c.Element("Inst").Element("Id") ?? "",
                                        EnterpriseName = (string)c.Element("Inst").Element("Name") ?? "",
                                        EnterpriseTypeId = (string)c.Element("Inst").Element("TypeId").Attribute("V") ?? "",
                                        BusinessID = c.Element("Inst").Element("Dept") != null ? c.Element("Inst").Element("Dept").Element("Id").Value : string.Empty,
                                        BusinessName = c.Element("Inst").Element("Dept") != null ? c.Element("Inst").Element("Dept").Element("Name").Value : string.Empty,
                                        BusinessTypeID = c.Element("Inst").Element("Dept") != null ? c.Element("Inst").Element("Dept").Element("TypeId").Attribute("V").Value : string.Empty,
                                        EmployeeID = c.Element("Inst").Element("HCPerson") != null ? c.Element("Inst").Element("HCPerson").Element("Id").Value : string.Empty,
                                        EmployeeName = c.Element("Inst").Element("HCPerson") != null ? c.Element("Inst").Element("HCPerson").Element("Name").Value : string.Empty,
                                        EmployeeTypeID = c.Element("Inst").Element("HCPerson") != null ? c.Element("Inst").Element("HCPerson").Element("TypeId").Attribute("V").Value : string.Empty,
                                    };

                // Copy recipients with an Inst need an institution TypeId. The institution id is
                // stored as InstOrgNo and the person's id as PersonHerId and PersonId.
                this.RemittanceInfo.CopyRecipients = new ObservableCollection<MessageRecipients>();
               // The list built earlier is discarded. Only Inst-based recipients from this query
               // and the HCProf recipients below remain.
               foreach (var rec in recievers)
               {
                    var recipient = new MessageRecipients();
                    recipient.InstName = rec.EnterpriseName;
                    recipient.InstOrgNo = rec.InstId;
                    recipient.InstTypeId = rec.EnterpriseTypeId;
                    recipient.DepartmentId = rec.BusinessID;
                    recipient.DepartmentName = rec.BusinessName;
                    recipient.DepartmentTypeId = rec.BusinessTypeID;
                    recipient.PersonHerId = rec.EmployeeID;
                    recipient.PersonId = rec.EmployeeID;
                    recipient.PersonName = rec.EmployeeName;
                    recipient.PersonTypeId = rec.EmployeeTypeID;

                    this.RemittanceInfo.CopyRecipients.Add(recipient);
               }


                //Reciver treaters
                foreach (var c in from hcps in xml.Descendants("HCP")
                                  let hcprof = hcps.Element("HCProf")
                                  where
                                      hcprof != null && hcps.Parent.Name == "CopyDest" && hcprof.Element("TypeId") != null
                                  select new
                                      {
                                          // HCProf copy recipients carry only person fields. The
                                          // anonymous field named EnterpriseName actually holds
                                          // the HCProf's own name.
                                          EnterpriseName = (string)hcprof.Element("Name") ?? "",
                                          EmployeeID = (string)hcprof.Element("Id") ?? "",
                                          EmployeeTypeID = (string)hcprof.Element("TypeId").Attribute("V") ?? "",
                                      })
                {
                    MessageRecipients recipient = new MessageRecipients();
                    recipient.PersonHerId = c.EmployeeID;
                    recipient.PersonId = c.EmployeeID;
                    recipient.PersonName = c.EnterpriseName;
                    recipient.PersonTypeId = c.EmployeeTypeID;

                    RemittanceInfo.CopyRecipients.Add(recipient);

                }
                // Attachments are always replaced by whatever RefDoc elements are found, and
                // HasAttachments is set only when there is at least one.
                this.RemittanceInfo.ListOfAttachements = GetAttachmentsFromKITHXml(xml);
                if (this.RemittanceInfo.ListOfAttachements.Count > 0) this.RemittanceInfo.HasAttachments = true;
            }
            catch (Exception ex)
            {
                // The new Exception receives only the message text, so the original exception type
                // and stack trace are not kept.
                throw new Exception("Något gick fel vid inläsning av xml. " + ex.Message);
            }


            return RemittanceInfo;
        }

        /// <summary>
        /// Static and free of side effects. A RefDoc counts only when it has IssueDate, MsgType and
        /// Content. DateTime.Parse throws on an empty IssueDate V. FileName repeats Description.
        /// </summary>
        internal static ObservableCollection<Attachements> GetAttachmentsFromKITHXml(XDocument xml)
        {
            //RefDoc where xml = xmlelement
            var refDocs = from r in xml.Descendants("RefDoc").
                                         Where(a => a.Element("IssueDate") != null && a.Element("MsgType") != null && a.Element("Content") != null)
                        select new
                            {
                                IssueDate = (string)r.Element("IssueDate").Attribute("V") ?? "",
                                MsgType = (string)r.Element("MsgType").Attribute("V") ?? "",
                                MimeType = (string)r.Element("MimeType") ?? "",
                                Description = (string)r.Element("Description") ?? "",
                                Base64Container = (string)r.Element("Content").Element("Base64Container") ?? ""
                            };

            ObservableCollection<Attachements> ListOfAttachments = new ObservableCollection<Attachements>();
            //insert into viewModel attachment
            foreach (var r in refDocs)
            {
                Attachements tmpAttachment = new Attachements();
                tmpAttachment.IssueDate = DateTime.Parse(r.IssueDate);
                tmpAttachment.MsgType = r.MsgType;
                tmpAttachment.MimeType = r.MimeType;
                tmpAttachment.Description = r.Description;
                tmpAttachment.Base64Container = r.Base64Container;
                tmpAttachment.FileName = r.Description;
                ListOfAttachments.Add(tmpAttachment);
            }
            return ListOfAttachments;
        }

        /// <summary>
        /// Finds Findings(if there are any) in KIXML and converts it to an xml valid string
        /// The FindingsAsXml property is used from PatientJournalWindow.xaml 
        /// </summary>
        public string FindingsAsXml
        {
            get
            {
                try
                {
                    // Re-parses the encoded content and takes the first Description whose InfItem
                    // has Type FUNN. ReadInnerXml returns the element's inner markup, not just its
                    // text. Any exception, including one raised by an earlier Description without
                    // that structure, returns null.
                    XElement xelement = XDocument.Parse(ConvertBase64ToXml().ToString()).Descendants("Description").Where(a => a.Parent.Parent.Element("Type").Attribute("V").Value == "FUNN").FirstOrDefault();

                    if (xelement != null)
                    {
                        using (XmlReader reader = xelement.CreateReader())
                        {
                            if (reader.Read())
                            {
                                return reader.ReadInnerXml();
                            }
                        }
                    }
                }
                catch { }

                return null;
            }
        }

        /// <summary>
        /// Finds ResponseTreatments(if there are any) in KIXML and converts it to an xml valid string
        /// The ResponseTreatmentsAsXml property is used from PatientJournalWindow.xaml 
        /// </summary>
        public string ResponseTreatmentsAsXml
        {
            get
            {
                try
                {
                    // Same pattern for the first TextResultValue whose parent Heading is FO. Null
                    // means no match or a read failure.
                    XElement xelement = XDocument.Parse(ConvertBase64ToXml().ToString()).Descendants("TextResultValue").Where(a => a.Parent.Element("Heading").Attribute("V").Value == "FO").FirstOrDefault();

                    if (xelement != null)
                    {
                        using (XmlReader reader = xelement.CreateReader())
                        {
                            if (reader.Read())
                            {
                                return reader.ReadInnerXml();
                            }
                        }
                    }
                }
                catch { }

                return null;
            }
        }

        /// <summary>
        /// Finds CAVE(if there are any) in KIXML and converts it to an xml valid string
        /// The CAVEAsXml property is used from PatientJournalWindow.xaml 
        /// </summary>
        public string CAVEAsXml
        {
            get
            {
                try
                {
                    // Same pattern for the first CAVE observation description. Unlike the CAVE
                    // property, this is never concatenated across items.
                    XElement xelement = XDocument.Parse(ConvertBase64ToXml().ToString()).Descendants("Description").Where(a => a.Parent.Parent.Element("Type").Attribute("V").Value == "CAVE").FirstOrDefault();

                    if (xelement != null)
                    {
                        using (XmlReader reader = xelement.CreateReader())
                        {
                            if (reader.Read())
                            {
                                return reader.ReadInnerXml();
                            }
                        }
                    }
                }
                catch { }

                return null;
            }
        }

        /// <summary>
        /// Finds EarlierDiseasesAsXml(if there are any) in KIXML and converts it to an xml valid string
        /// The EarlierDiseasesAsXml property is used from PatientJournalWindow.xaml 
        /// </summary>
        public string EarlierDiseasesAsXml
        {
            get
            {
                try
                {
                    var document = XDocument.Parse(ConvertBase64ToXml().ToString());
                    var collection = new Collection<XElement>();
                    var first = document.Descendants("TextResultValue").Where(a => a.Parent.Element("Heading").Attribute("V").Value == "TS").FirstOrDefault();

                    if (first != null)
                    {
                        collection.Add(first);
                    }

                    // The result comes only from the first ANAM description. With no ANAM item
                    // this returns null even when a TS comment exists.
                    XElement second = document.Descendants("Description").Where(a => a.Parent.Parent.Element("Type").Attribute("V").Value == "ANAM").FirstOrDefault();
                    if (second != null)
                    {
                        collection.Add(second);
                    }

                    if (second != null)
                    {
                        using (XmlReader reader = second.CreateReader())
                        {
                            if (reader.Read())
                            {
                                return reader.ReadInnerXml();
                            }
                        }
                    }
                } 
                catch {}

              
                return null;
            }
        }

        /// <summary>
        /// Finds ResponseJudgmentAsXml(if there are any) in KIXML and converts it to an xml valid string
        /// The ResponseJudgmentAsXml property is used from PatientJournalWindow.xaml 
        /// </summary>
        public string ResponseJudgmentAsXml
        {
            get
            {
                try
                {
                    // Returns the first VU comment only. OP comments, which the ResponseJudgment
                    // property appends, are not included here.
                    XElement xelement = XDocument.Parse(ConvertBase64ToXml().ToString()).Descendants("TextResultValue").Where(a => a.Parent.Element("Heading").Attribute("V").Value == "VU").FirstOrDefault();

                    if (xelement != null)
                    {
                        using (XmlReader reader = xelement.CreateReader())
                        {
                            if (reader.Read())
                            {
                                return reader.ReadInnerXml();
                            }
                        }
                    }
                }
                catch { }

                return null;
            }
        }

        /// <summary>
        /// Finds InformationToPatientAsXml(if there are any) in KIXML and converts it to an xml valid string
        /// The InformationToPatientAsXml property is used from PatientJournalWindow.xaml 
        /// </summary>
        public string InformationToPatientAsXml
        {
            get
            {
                try
                {
                    // Same pattern for the first TextResultValue under an IP heading.
                    XElement xelement = XDocument.Parse(ConvertBase64ToXml().ToString()).Descendants("TextResultValue").Where(a => a.Parent.Element("Heading").Attribute("V").Value == "IP").FirstOrDefault();

                    if (xelement != null)
                    {
                        using (XmlReader reader = xelement.CreateReader())
                        {
                            if (reader.Read())
                            {
                                return reader.ReadInnerXml();
                            }
                        }
                    }
                }
                catch { }

                return null;
            }
        }

        /// <summary>
        /// Finds ReasonForRemittanceAsXml(if there are any) in KIXML and converts it to an xml valid string
        /// The ReasonForRemittanceAsXml property is used from PatientJournalWindow.xaml 
        /// </summary>
        public string ReasonForRemittanceAsXml
        {
            get
            {
                try
                {
                    // Same pattern for the first TextResultValue under an AH heading. It uses the
                    // FirstOrDefault overload with the predicate instead of Where.
                    XElement xelement = XDocument.Parse(ConvertBase64ToXml().ToString()).Descendants("TextResultValue").FirstOrDefault(a => a.Parent.Element("Heading").Attribute("V").Value == "AH");
                    
                    if (xelement != null)
                    {
                        using (XmlReader reader = xelement.CreateReader())
                        {
                            if (reader.Read())
                            {
                                return reader.ReadInnerXml();
                            }
                        }
                    }
                }
                catch { }

                return null;
            }
        }

        /// <summary>
        /// Helper-method that attempts to read the attribute value from a xml-element and returns the result if the attribute exists,
        /// if not, it returns null
        /// </summary>
        /// <param name="xelement">The xml element that might hold the attribute</param>
        /// <param name="attributeName">The name of the attribute to find</param>
        /// <returns>Returns null if the xelement or the attribute dosn't exist</returns>
        private string AttributeHelperMethod(XElement xelement, string attributeName)
        {
            XAttribute xattribute = null;

            // A null element and a missing attribute both give null. The medication reader
            // therefore stores null, not "", for an absent unit or dosage.
            if (xelement != null)
            {
                xattribute = xelement.Attribute(attributeName);
            }

            if (xattribute != null)
            {
                return xattribute.Value;
            }
            return null;
        }

        /// <summary>
        /// This method links all attachments assosiated with a remittanceresponse (i.e all attachments created when the response was sent).
        /// The files are linke to the xdent patient
        /// Used by the sendPage and the poliMeldinger route method
        /// </summary>
        public void LinkFilesToJournalRow()
        {
            var fileController = new FileController();

            // _remittanceResponse must already be set by ToKiXml or GetDataFromKixml. Each stored
            // attachment id is linked to this message's Record_ID.
            foreach (Guid fileId in _remittanceResponse.AttachementIds)
            {
                fileController.LinkToDentalRecord(fileId, Record_ID);
            }
        }


        /// <summary>
        /// This methods handles saving responseattachments for incoming messages when the user imports the
        /// message
        /// </summary>
        /// <param name="remittanceResponse"></param>
        /// <param name="listOfAttachements"></param>
        public void SaveAttachments(RemittanceResponse remittanceResponse, ObservableCollection<Attachements> listOfAttachements)
        {
            // The argument's message is saved, not this instance, so callers choose which response
            // owns the attachments.
            var externalMessageController = new ExternalMessageController();
            externalMessageController.SaveAttachements(remittanceResponse, listOfAttachements);
        }
        #endregion

        #region PrivateMethods

        private int GetTbaDepartmentID(string serviceHerIdNumber)
        {
            var fetcher = new TbaFetcher();
            DataSet ds = fetcher.GetCustomersWithServiceHerId(serviceHerIdNumber);

            // Returns the first matching row's Actor_Id. A null DataSet or an empty first table
            // gives 0, which ToKiXml keeps as the department id.
            if (ds != null && ds.Tables[0].Rows.Count > 0)
            {
                return (int)ds.Tables[0].Rows[0]["Actor_Id"];
            }

            return 0;
        }

        #endregion

        /// <summary>
        /// Creats a epikrise xml message based on the values in the remittanceResponse object
        /// </summary>
        /// <param name="header"></param>
        /// <returns></returns>
        public String ToKITHXml(MessageHeaderInfo header)
        {
            // Builds the epikrise message in a fixed order: service report and request, event,
            // comments, sender, receivers, copies, attachments, then patient. The result is
            // returned as text decoded with ISO-8859-1. RemittanceInfo, MsgHeadInfo, Diagnosis and
            // Pharmaceuticals must all be non-null.
            EpikriseHandler epikrise = new EpikriseHandler();
            epikrise.CreateEpikrise();
            epikrise.AddServRprtTarget(RemittanceInfo.ServRprt_ServType, RemittanceInfo.ServRprt_IssueDate, RemittanceInfo.ServRprt_ApprDate, RemittanceInfo.ServRprt_Status, null, null, "Epikrise tannhelse", RemittanceInfo.ServRprt_ServProvId);
            epikrise.AddServReqTarget(RemittanceInfo.ServReq_ServType, RemittanceInfo.ServReq_IssueDate, null, null, RemittanceInfo.ServReq_MsgDescr, RemittanceInfo.ServReq_ID);

            // Oral diagnostics MUST have a diagnosis code in order to be valid.
            if (RemittanceInfo.MainConceptCode != null)
            {
                // Dots are removed from the code, so "A12.3" becomes "A123". When no main concept
                // code is set, the fixed fallback code is written instead, so this element is
                // never left empty.
                epikrise.AddDiagnosisTarget(RemittanceInfo.MainConceptCode.Replace(".", ""), "7110");
            }
            else
            {
                epikrise.AddDiagnosisTarget("K040", "7110");
            }

            // Each block pairs its Add...Target calls with StepOut calls, as the "Out of" comments
            // below mark. Changing one without the other shifts where later elements are placed.
            epikrise.StepOut();
            epikrise.StepOut();

            // The event carries the reported start and end dates. The three StepOut calls after
            // the HCProf target climb back out of that nested group before the info items start.
            epikrise.AddEventTarget(RemittanceInfo.ServRprt_ServType, null, null, null, null, null, "1");
            epikrise.AddReportedEvent(ReportedEventStartDate, ReportedEventEndDate);
            epikrise.AddService(null, null, "3");
            epikrise.AddRelServProviderTarget("AHP", null);
            epikrise.AddHCPTarget(null, null, null);
            epikrise.AddHCProfTarget(null, null, RemittanceInfo.ReferringTreaterName, null, null);
            epikrise.StepOut();
            epikrise.StepOut();
            epikrise.StepOut();

            // Finner
            if (CAVE != "")
            {
                // A block is skipped only when the value is exactly "". A null field passes the
                // check and writes an item with a null observation. The same rule applies to every
                // text block below.
                epikrise.AddInfItemTarget("CAVE", null, null, null);
                epikrise.AddObservationTarget(CAVE, null);
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Funn
            if (Findings != "")
            {
                epikrise.AddInfItemTarget("FUNN", null, null, null);
                epikrise.AddObservationTarget(Findings, null);
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Tidligere sykdommer
            if (EarlierDiseases != "")
            {
                epikrise.AddInfItemTarget("ANAM", null, null, null);
                epikrise.AddObservationTarget(EarlierDiseases, null);
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Tilleggs og hoved diagnoser
            if (Diagnosis.Count > 0)
            {
                // The first diagnosis is written as type H and every later one as type B. This is
                // the pair of types the XML reader accepts back.
                epikrise.AddInfItemTarget("H", null, null, null);
                epikrise.AddObservationTarget(null, null);
                epikrise.AddCodedDescrTarget(Diagnosis[0].Code, "7110");
                epikrise.StepOut();
                epikrise.StepOut();
                epikrise.StepOut();

                for (int i = 1; i < Diagnosis.Count; i++)
                {
                    epikrise.AddInfItemTarget("B", null, null, null);
                    epikrise.AddObservationTarget(null, null);
                    epikrise.AddCodedDescrTarget(Diagnosis[i].Code, "7110");
                    epikrise.StepOut();
                    epikrise.StepOut();
                    epikrise.StepOut();
                }
            }

            // Legemidler
            if (Pharmaceuticals.Count > 0)
            {
                foreach (var p in Pharmaceuticals)
                {
                    epikrise.AddInfItemTarget("MEDB", null, null, null);

                    if (IsPharmaceuticalsUnstructured)
                    {
                        epikrise.AddObservationTarget(p.PharmaceuticalsUnstructured, null);
                    }
                    else
                    {
                        // The variable collects optional suffixes: the usage area and a short-date
                        // discontinuation date. A date that is absent or not after
                        // DateTime.MinValue is skipped.
                        var seponeringsdato = string.Empty;

                        if (!string.IsNullOrWhiteSpace(p.UsageArea))
                        {
                            seponeringsdato += ", " + p.UsageArea;
                        }

                        if (p.DiscontinuationDate.HasValue &&
                            p.DiscontinuationDate.GetValueOrDefault() > DateTime.MinValue)
                        {
                            seponeringsdato += ", Seponeringsdato " +
                                               p.DiscontinuationDate.Value.ToShortDateString();
                        }

                        // For example, name "X", form "tab", dosage "1", strength "500", unit
                        // "mg", status "active" and usage "pain" give "X, tab, 1, 500 mg, active,
                        // pain".
                        epikrise.AddObservationTarget(p.Name + ", " + p.Form + ", " + p.Dosage + ", " +
                                                      p.Strenght + " " + p.Unit + ", " + p.Status +
                                                      seponeringsdato, null);
                    }
                    epikrise.StepOut();
                    epikrise.StepOut();
                }
            }

            // Aktuelle kommentarer
            if (ReasonForRemittance != "")
            {
                // The comments are written in the order AH, FO, VU, IP. Each comment is closed by
                // its own StepOut, and the one after IP closes the enclosing level.
                epikrise.AddCommentTarget("AH", ReasonForRemittance);
                epikrise.StepOut();
            }

            if (ResponseTreatments != "")
            {
                epikrise.AddCommentTarget("FO", ResponseTreatments);
                epikrise.StepOut();
            }

            if (ResponseJudgment != "")
            {
                epikrise.AddCommentTarget("VU", ResponseJudgment);
                epikrise.StepOut();
            }

            if (InformationToPatient != "")
            {
                epikrise.AddCommentTarget("IP", InformationToPatient);
                epikrise.StepOut();
            }

            epikrise.StepOut();  // Out of Comment

            // Om avsender
            epikrise.AddServProviderTarget(null);
            epikrise.AddHCPTarget(null, null, null);

            if (RemittanceInfo.IsService)
            {
                // For a service, the institution slot carries the department name and HerId, and
                // the Dept slot below carries the service. This mirrors how GetDataFromKITHXML
                // moves these values when reading.
                epikrise.AddInstTarget(RemittanceInfo.DepartmentName, null, RemittanceInfo.DepartmentHerId, "Her");
            }
            else
            {
                epikrise.AddInstTarget(RemittanceInfo.InstName, null, RemittanceInfo.InstNumber, "Enh");
            }

            if (RemittanceInfo.IsService)
            {
                epikrise.AddDeptTarget(null, RemittanceInfo.ServiceName, RemittanceInfo.ServiceHerIdNumber, "Her"); 
                epikrise.StepOut();
            }
            else if (RemittanceInfo.DepartmentName != "" && RemittanceInfo.DepartmentHerId != "")
            {
                epikrise.AddDeptTarget(null, RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentHerId, RemittanceInfo.DepartmentTypeId);
                epikrise.StepOut();
            }

            // The treater element is skipped only when the name is null. An empty name still
            // writes the element.
            if (RemittanceInfo.ReferringTreaterName != null)
            {
                epikrise.AddHCPersonTarget(RemittanceInfo.ReferringTreaterName, RemittanceInfo.ReferringTreaterId, RemittanceInfo.ReferringTreaterTypeId);
                epikrise.StepOut();
            }

            epikrise.StepOut();  // Out of HCP
            epikrise.StepOut();  // Out of ServProvider
            epikrise.StepOut();  // Out of Requester
            
            // Om Mottaker
            foreach (var recipient in MsgHeadInfo.MessageOriginalRecipients)
            {
                // Receivers come from MsgHeadInfo, not the header argument. Each one gets its own
                // Requester element, with the same service and department layout as the sender.
                epikrise.AddRequesterTarget(null);
                epikrise.AddHCPTarget(null, null, null);

                if (recipient.IsService)
                {
                    epikrise.AddInstTarget(recipient.DepartmentName, null, recipient.DepartmentId, "Her");
                }
                else
                {
                    epikrise.AddInstTarget(recipient.InstName, null, recipient.InstOrgNo, recipient.InstTypeId);
                }

                if (recipient.IsService)
                {
                    epikrise.AddDeptTarget(null, recipient.ServiceName, recipient.ServiceHerIdNumber, "Her");
                    epikrise.StepOut();
                }
                else if (!String.IsNullOrEmpty(recipient.DepartmentName) && !String.IsNullOrEmpty(recipient.DepartmentId))
                {
                    epikrise.AddDeptTarget(null, recipient.DepartmentName, recipient.DepartmentId, recipient.DepartmentTypeId);
                    epikrise.StepOut();
                }

                if (!String.IsNullOrEmpty(recipient.PersonName))
                {
                    epikrise.AddHCPersonTarget(recipient.PersonName, recipient.PersonId, recipient.PersonTypeId);
                    epikrise.StepOut();
                }
                epikrise.StepOut();
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Om Kopimottagere
            if (RemittanceInfo.CopyRecipients.Count > 0)
            {
                for (int i = 0; i < RemittanceInfo.CopyRecipients.Count; i++)
                {
                    // Each copy recipient is typed with "enh". The HCPerson element is always
                    // written, even when the person fields are empty.
                    epikrise.AddCopyDestTarget("COP");
                    epikrise.AddHCPTarget(null, null, null);
                    epikrise.AddInstTarget(RemittanceInfo.CopyRecipients[i].InstName, null, RemittanceInfo.CopyRecipients[i].InstOrgNo, "enh");
                    if (!String.IsNullOrEmpty(RemittanceInfo.CopyRecipients[i].DepartmentId))
                    {
                        epikrise.AddDeptTarget(null, RemittanceInfo.CopyRecipients[i].DepartmentName, RemittanceInfo.CopyRecipients[i].DepartmentId, RemittanceInfo.CopyRecipients[i].DepartmentTypeId);
                        epikrise.StepOut();
                    }
                    epikrise.AddHCPersonTarget(RemittanceInfo.CopyRecipients[i].PersonName, RemittanceInfo.CopyRecipients[i].PersonId, RemittanceInfo.CopyRecipients[i].PersonTypeId);
                    epikrise.StepOut();
                    epikrise.StepOut();
                    epikrise.StepOut();
                    epikrise.StepOut();
                }
            }

			// Vedlegg
			foreach (Attachements attachment in header.ListOfAttachements)
			{
				// Each attachment's base64 text is wrapped in a Base64Container XML document,
				// encoded as UTF-8 and passed as a stream to the RefDoc target.
				string Inner = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
				Inner += attachment.Base64Container + "</Base64Container>";
				MemoryStream ms = new MemoryStream(Encoding.UTF8.GetBytes(Inner));
				epikrise.AddRefDocStreamTarget(attachment.IssueDate, attachment.MsgType, null, attachment.MimeType, attachment.FileName, null, null, ms);		
				epikrise.StepOut();
			}

            // Om Pasienter
            string[] pname = RemittanceInfo.PatientName.Split(new char[] { ',' });
            // PatientSSN and PatientNumberType are written as the patient id. For non-FNR patients
            // read from XML, PatientSSN may hold a date of birth.
            epikrise.AddPatientTarget(null, null, null, RemittanceInfo.PatientName, null, null, RemittanceInfo.PatientSSN, RemittanceInfo.PatientNumberType);
            if (RemittanceInfo.FastLegeName != "" && RemittanceInfo.FastLegeName != null)
            {
                epikrise.AddPatRelHCPTarget("FLE", null, null);
                epikrise.AddHCPTarget(null, null, null);
                string hprNum = String.IsNullOrEmpty(RemittanceInfo.FastLegeHPR) ? null : RemittanceInfo.FastLegeHPR;
                // The HPR type is written only when an HPR number exists, so an empty number gives
                // null for both.
                string hprType = String.IsNullOrEmpty(hprNum) ? null : "HPR";
                epikrise.AddHCProfTarget(null, null, RemittanceInfo.FastLegeName, hprNum, hprType);
                epikrise.StepOut();
                epikrise.StepOut();
                epikrise.StepOut();
            }

            string postcode = !string.IsNullOrWhiteSpace(RemittanceInfo.PatientPostcode) ? RemittanceInfo.PatientPostcode : null;
            string pcity = !string.IsNullOrWhiteSpace(RemittanceInfo.PatientCity) ? RemittanceInfo.PatientCity : null;

            // The address is written when the street is not exactly "" or when a postcode or city
            // is non-blank. The city passed is the raw field, not the blank-to-null value.
            if (RemittanceInfo.PatientAddress1 != "" || !string.IsNullOrWhiteSpace(postcode) || !string.IsNullOrWhiteSpace(pcity))
            {
                epikrise.AddAddressTarget("H", RemittanceInfo.PatientAddress1, postcode, RemittanceInfo.PatientCity, null, null, null, null);
                epikrise.StepOut();
                epikrise.StepOut();
            }

            // Create stream and serialize EpikriseHandler
            Stream entireMessageStream = epikrise.SerializeMessage();
            // Build content based on stream
            return new StreamReader(entireMessageStream, Encoding.GetEncoding("ISO-8859-1")).ReadToEnd();
        }
    }
}
