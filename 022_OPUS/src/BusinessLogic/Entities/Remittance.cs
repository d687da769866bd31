/*
 * Exposes one referral message as readable properties, and turns edited referral data back into
 * outgoing XML. The MessageType decides where each property reads from: the KITH variants re-read
 * the document returned by ConvertBase64ToXml, and the KI variant reads a KiRemittance
 * deserialized from XmlMessage. GetRemittanceInfoFromXml fills the shared _remInfo object, which
 * the validation, description and serialization members then read; several getters fill it lazily
 * when it is still null. For outgoing data, ToKiInternalXml builds a KiRemittance from
 * RemittanceInfo and a MessageHeaderInfo and serializes it. ToKITHXml and ToInternalXml drive a
 * Henvisning11Handler through a fixed sequence of Target and StepOut calls.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using Rallavik.BusinessLogic.Helpers;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Represents a remitttance, inherits from ExternalMessage.
    /// </summary>
    public partial class Remittance : ExternalMessage, ICloneable
    {
        /// <summary>
        /// Holds the value for the CAVE field that is populated from the remittance xml.
        /// </summary>
        private string _cave;

        /// <summary>
        /// Holds the value for the CurrentProblem field that is populated from the remittance xml.
        /// </summary>
        private string _currentProblem;

        /// <summary>
        /// Holds the value for the Diagnosis field that is populated from the remittance xml.
        /// </summary>
        private Collection<Diagnosis> _diagnosis;

        /// <summary>
        /// Holds the value for the EarlierDiseases field that is populated from the remittance xml.
        /// </summary>
        private string _earlierDiseases;

        /// <summary>
        /// Holds the value for the Family field that is populated from the remittance xml.
        /// </summary>
        private string _family;

        /// <summary>
        /// Holds the value for the findings field that is populated from the remittance xml.
        /// </summary>
        private string _findings;

        /// <summary>
        /// Deserialized KI form of the message. In this file it is assigned by
        /// GetRemittanceInfoFromKiXml and ToKiInternalXml. The KI branches of the property getters
        /// read it through KiRemittance, so on a KI message one of those two methods has to run
        /// before such a getter, or the getter dereferences null.
        /// </summary>
        private KiRemittance _kiRemittance;

        /// <summary>
        /// The logger property.
        /// </summary>
        private ServiceLogger<Remittance> _logger;

        /// <summary>
        /// Holds the value for the Pharmaceuticals field that is populated from the remittance xml.
        /// </summary>
        private Collection<Medication> _pharmaceuticals;

        /// <summary>
        /// Holds the value for the ThisPharmaceuticalsASMedb field that is populated from the remittance xml.
        /// </summary>
        private string _pharmaceuticalsAsMedb;

        /// <summary>
        /// Holds the value for the WishedTreatment field that is populated from the remittance xml.
        /// </summary>
        private string _preferredTreatment;

        /// <summary>
        /// Holds the value for the RemittanceInfo field that is populated from the remittance xml.
        /// </summary>
        private RemittanceInfo _remInfo;

        /// <summary>
        /// Holds the value for the RemittancePriority field that is populated from the remittance xml.
        /// </summary>
        private string _remittancePriority;

        /// <summary>
        /// Holds the value for the ServiceRequest field that is populated from the remittance xml.
        /// </summary>
        private string _servReq;

        /// <summary>
        /// A helper responsible for generating tooltips for this remittance
        /// </summary>
        private readonly RemittanceToolTips _toolTipHelper;

        
        /// <summary>
        /// Constructor, creates a new instance of the Remittance class.
        /// </summary>
        public Remittance()
        {
            // _toolTipHelper is readonly, so each constructor must create it. It is handed this
            // instance, so the tooltip text is built from this object's state at the time the text
            // is asked for.
            _toolTipHelper = new RemittanceToolTips(this);
        }

        /// <summary>
        /// Constructor, creates a new instance of the Remittance class based on an ExternalMessage.
        /// </summary>
        /// <param name="message">The external message.</param>
        public Remittance(ExternalMessage message)
        {
            // Copies the header and routing fields of the source message one by one. Parsed state
            // (_remInfo, _kiRemittance and the cached strings) starts empty and is built later
            // from the copied XmlMessage or base64 payload.
            MessageGUID = message.MessageGUID;
            RefToParentGUID = message.RefToParentGUID;
            RefToConversationGUID = message.RefToConversationGUID;
            XmlMessage = message.XmlMessage;
            MessageBase64 = message.MessageBase64;
            MessageDate = message.MessageDate;
            MessageType = message.MessageType;
            MessageStatus = message.MessageStatus;
            MessageDirection = message.MessageDirection;
            ErrorMessage = message.ErrorMessage;
            ReceiverName = message.ReceiverName;
            SenderName = message.SenderName;
            ReceiverTopOrganization = message.ReceiverTopOrganization;
            SenderTopOrganization = message.SenderTopOrganization;
            MessageRoutingType = message.MessageRoutingType;
            // RawMessage is filled from the source's MessageBase64, so it holds the same base64
            // text as MessageBase64 on this instance.
            RawMessage = message.MessageBase64;
            ExternalMessageId = message.ExternalMessageId;
            Enterprise_ID = message.Enterprise_ID;
            Business_ID = message.Business_ID;
            Customer_ID = message.Customer_ID;
            Employee_ID = message.Employee_ID;
            User_ID = message.User_ID;
            // Created after the fields are copied. The helper keeps a reference to this instance,
            // so it sees the copied values.
            _toolTipHelper = new RemittanceToolTips(this);
        }

        public DateTime? BookedForTreatment { get; set; }

        /// <summary>
        /// Gets a the cave information.
        /// </summary>
        public string Cave
        {
            get
            {
                // The value is computed again on every read, and the backing field only holds the
                // latest result. REMITTANCE_KITH re-parses the stored document through
                // GetDataFromKITHXml. Remittance_KI reads the deserialized KiRemittance. Every
                // other message type throws, including RemittanceResponse_KI and
                // RemittanceResponse_KITH, so callers must check the type before reading.
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        _cave = GetDataFromKITHXml("Cave");
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        _cave = KiRemittance.Cave;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }
                return _cave;
            }
        }

        public string CopyRecieverInformationDescription
        {
            get
            {
                // Fills _remInfo on first use. On a KI message this also deserializes XmlMessage
                // into _kiRemittance. The later RemittanceInfo reads return this same object.
                if (_remInfo == null)
                {
                    _remInfo = GetRemittanceInfoFromXml();
                }

                var sb = new System.Text.StringBuilder();
                // With no copy recipients the text is a single resource line. Nothing else is
                // appended.
                if (RemittanceInfo.CopyRecipients.Count <= 0)
                {
                    sb.AppendLine(Properties.Resources.remCopyReceivers_NoCopiesMess);
                    return sb.ToString();
                }

                // Recipients are numbered from one. For two recipients the headers are the copies
                // resource text followed by 1 and then by 2. Each block holds the organisation
                // line, then optional department and person lines, each preceded by an empty line.
                for (int i = 0; i < RemittanceInfo.CopyRecipients.Count; i++)
                {
                    sb.AppendLine(Properties.Resources.remCopyReceivers_CopiesMess + (i + 1));
                    sb.AppendLine("");

                    sb.AppendLine(Properties.Resources.strOrganisation + " " +
                                        RemittanceInfo.CopyRecipients[i].InstName);
                    // The department and person lines are written only when their values are
                    // non-empty. A recipient with only an institution name produces a header, a
                    // blank line, the organisation line and a closing blank line.
                    if (!string.IsNullOrEmpty(RemittanceInfo.CopyRecipients[i].DepartmentName))
                    {
                        sb.AppendLine("");
                        sb.AppendLine(Properties.Resources.strDepartment + " " +
                                            RemittanceInfo.CopyRecipients[i].DepartmentName);
                    }
                    if (!string.IsNullOrEmpty(RemittanceInfo.CopyRecipients[i].PersonName))
                    {
                        sb.AppendLine("");
                        sb.AppendLine(Properties.Resources.strRefferingTreater + " " +
                                            RemittanceInfo.CopyRecipients[i].PersonName);
                    }
                    sb.AppendLine("");
                }
                return sb.ToString();
            }
        }

        /// <summary>
        /// Gets the value for the CurrentProblem field.
        /// </summary>
        public string CurrentProblem
        {
            get
            {
                // KITH messages gather every ReasonAsText entry whose Heading code is PROB and
                // join them with a separator. KI messages return KiRemittance.CurrentProblem
                // directly.
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        _currentProblem = GetDataFromKITHXml("CurrentProblem");
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        _currentProblem = KiRemittance.CurrentProblem;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }

                return _currentProblem;
            }
        }

        /// <summary>
        /// Gets the value for the Diagnosis field.
        /// </summary>
        public Collection<Diagnosis> Diagnosis
        {
            get
            {
                // On KITH messages a new collection is built from the document on every read, so
                // items added to the returned collection are not kept between reads. KI messages
                // return KiRemittance.Diagnoses.
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        _diagnosis = GetDiagnosisFromKITHXml();
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        _diagnosis = KiRemittance.Diagnoses;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }
                return _diagnosis;
            }
        }

        /// <summary>
        /// Gets the value for the EarlierDiseases field.
        /// </summary>
        public string EarlierDiseases
        {
            get
            {
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        // The KI branch maps this property to KiRemittance.PreviousDisease.
                        // ToKiInternalXml writes that field from RemittanceInfo.EarlierDiseases.
                        _earlierDiseases = GetDataFromKITHXml("EarlierDiseases");
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        _earlierDiseases = KiRemittance.PreviousDisease;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }

                return _earlierDiseases;
            }
        }

        /// <summary>
        /// Gets the value for the Family field.
        /// </summary>
        public string Family
        {
            get
            {
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        _family = GetDataFromKITHXml("Family");
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        // On KI messages Family comes from KiRemittance.OtherInformation, the
                        // field that ToKiInternalXml fills from RemittanceInfo.Family.
                        _family = KiRemittance.OtherInformation;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }
                return _family;
            }
        }

        /// <summary>
        /// Gets the value for the Findings field.
        /// </summary>
        public string Findings
        {
            get
            {
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        _findings = GetDataFromKITHXml("Findings");
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        // KITH findings are the descriptions of FUNN observation items. The KI
                        // value comes from KiRemittance.Findings, which ToKiInternalXml fills from
                        // RemittanceInfo.FindingsDesc.
                        _findings = KiRemittance.Findings;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }

                return _findings;
            }
        }

        public string TreatmentFee
        {
            get
            {
                // Unlike most getters here, this one does not load _remInfo. Before a load it
                // returns an empty string. After a load it returns the decimal formatted with the
                // current culture.
                return _remInfo != null ? _remInfo.TreatmentFee.ToString() : "";
            }
            set
            {
                decimal result;
                // The setter ignores the value when _remInfo is not loaded yet or when the text
                // does not parse as a decimal under the current culture. For example "abc" leaves
                // the fee unchanged, while "150" sets it to 150.
                if (_remInfo != null && decimal.TryParse(value, out result))
                {
                    _remInfo.TreatmentFee = result;
                }
            }
        }

        public string ReceiverServiceName
        {
            get
            {
                // Loads _remInfo on first use, so the receiver fields come from the message.
                if (_remInfo == null)
                {
                    _remInfo = GetRemittanceInfoFromXml();
                }

                // Returns an empty string unless the loader marked the receiver as a service. The
                // KITH loader does that when the receiver department id passes
                // TbaHelper.IsServiceHerId.
                if (!RemittanceInfo.ReceiverIsService)
                {
                    return "";
                }

                string hernumber = RemittanceInfo.ReceiverServiceHerIdNumber;
                string servName = RemittanceInfo.ReceiverServiceName;
                // Joins the id and the name with one space. An id of "12345" and a name of "X"
                // give "12345 X". If both are null, the result is a single space.
                return hernumber + " " + servName;
            }
        }

        public string SenderServiceName
        {
            get
            {
                if (_remInfo == null)
                {
                    _remInfo = GetRemittanceInfoFromXml();
                }

                // Same pattern as ReceiverServiceName, but it uses the sender-side IsService flag
                // and the service fields set by the loaders.
                if (!RemittanceInfo.IsService)
                {
                    return "";
                }

                string hernumber = RemittanceInfo.ServiceHerIdNumber;
                string servName = RemittanceInfo.ServiceName;
                return hernumber + " " + servName;
            }
        }

        public bool IsPatientIdentificationOK
        {
            get
            {
                // Only KITH messages may load _remInfo lazily here. Any other type throws when
                // _remInfo is still null, but works once the data has been loaded some other way,
                // for example by GetRemittanceInfoFromKiXml.
                if (_remInfo == null)
                {
                    switch (MessageType)
                    {
                        case ExternalMessageTypesEnum.REMITTANCE_KITH:
                            _remInfo = GetRemittanceInfoFromXml();
                            break;
                        default:
                            throw new Exception("Unknown enum: " + MessageType);
                    }
                }

                // The result depends on PatientNumberType, which the loaders set. FNR needs
                // PatientSSN to differ from the empty string, so a null SSN still counts as valid.
                // A null or unknown type goes to the default branch and returns false.
                switch (_remInfo.PatientNumberType)
                {
                    case "FNR":
                        if (_remInfo.PatientSSN != "")
                        {
                            return true;
                        }
                        break;
                    // HNR and DNR identities pass only when PatientNumber parses as a 64-bit
                    // integer. For example "41012345678" passes, while "12A" or null fails and
                    // falls through to the final false.
                    case "HNR":
                        {
                            long res;
                            if (Int64.TryParse(_remInfo.PatientNumber, out res))
                            {
                                return true;
                            }
                        }
                        break;
                    case "DNR":
                        {
                            long res;
                            if (Int64.TryParse(_remInfo.PatientNumber, out res))
                            {
                                return true;
                            }
                        }
                        break;
                    default:
                        return false;
                }

                return false;
            }
        }

        public bool IsRecieverInfoOK
        {
            get
            {
                // The return value is not stored here, but both loaders assign _remInfo
                // themselves, so _remInfo is populated after this call.
                if (_remInfo == null)
                {
                    GetRemittanceInfoFromXml();
                }

                // For KI messages the only check is whether the deserialized KiRemittance exists.
                if (IsKiMessage())
                {
                    return KiRemittance != null;
                }

                // Drafts that are not sent and received messages are accepted without checking any
                // receiver fields.
                if (MessageStatus == MessageStatusEnum.NOT_SENT || MessageStatus == MessageStatusEnum.RECEIVED)
                {
                    return true;
                }

                // A receiver must have both an institution name and an institution number. A
                // missing one rejects the receiver at once.
                if (string.IsNullOrEmpty(_remInfo.ReciverInstName) || string.IsNullOrEmpty(_remInfo.ReciverInstNumber))
                {
                    return false;
                }

                // When neither a complete department pair (name and HER id) nor a complete treater
                // pair (id and name) exists, the result depends on whether KiRemittance has been
                // set. On a KITH message that is usually false.
                if ((string.IsNullOrEmpty(_remInfo.ReciverDepartmentName) ||
                     string.IsNullOrEmpty(_remInfo.ReciverDepartmentHerId)) &&
                    (string.IsNullOrEmpty(_remInfo.ReceiverTreaterId) ||
                     string.IsNullOrEmpty(_remInfo.ReceiverTreaterName)))
                {
                    return KiRemittance != null;
                }

                // Calls the Facade to check the receiver treater's name and id, but only when a
                // treater id is present. Without an id this external check is skipped.
                if (!string.IsNullOrEmpty(_remInfo.ReceiverTreaterId) &&
                    !Facade.Remittance.CheckReceiverEmployeeNameAndId(this))
                {
                    return false;
                }
                // Reads through RemittanceInfo, which is the same object as _remInfo at this
                // point. The company-existence lookup runs only when a department HER id is
                // present.
                if (!string.IsNullOrEmpty(RemittanceInfo.ReciverDepartmentHerId) &&
                    !Facade.Remittance.CheckReceiverCompanyExists(this))
                {
                    return false;
                }
                return true;
            }
        }

        public bool IsSenderInfoOK
        {
            get
            {
                // Loads _remInfo on first use, as the receiver check does, and then accepts KI
                // messages when KiRemittance is present.
                if (_remInfo == null)
                {
                    _remInfo = GetRemittanceInfoFromXml();
                }

                if (IsKiMessage())
                {
                    return KiRemittance != null;
                }

                // Unsent drafts and received messages pass without checks, the same as for the
                // receiver.
                if (MessageStatus == MessageStatusEnum.NOT_SENT || MessageStatus == MessageStatusEnum.RECEIVED)
                {
                    return true;
                }

                // The sending institution must have both a number and a name.
                if (string.IsNullOrEmpty(_remInfo.InstNumber) || string.IsNullOrEmpty(_remInfo.InstName))
                {
                    return false;
                }

                // The sender must have either a complete department pair or a complete
                // referring-treater pair. For example, a department name and HER id with an empty
                // treater still pass. Unlike the receiver check, a failure here always returns
                // false.
                if ((string.IsNullOrEmpty(RemittanceInfo.DepartmentName) ||
                     string.IsNullOrEmpty(RemittanceInfo.DepartmentHerId)) &&
                    (string.IsNullOrEmpty(RemittanceInfo.ReferringTreaterId) ||
                     string.IsNullOrEmpty(RemittanceInfo.ReferringTreaterName)))
                {
                    return false;
                }

                return true;
            }
        }


        public string PatientIdentificationDescription
        {
            get
            {
                // Only KITH messages may load _remInfo lazily. Other types throw unless the data
                // is already loaded.
                if (_remInfo == null)
                {
                    switch (MessageType)
                    {
                        case ExternalMessageTypesEnum.REMITTANCE_KITH:
                            _remInfo = GetRemittanceInfoFromXml();
                            break;
                        default:
                            throw new Exception("Unknown enum: " + MessageType);
                    }
                }

                var sb = new System.Text.StringBuilder();
                // An FNR identity produces one line holding the SSN. Any other type produces three
                // lines: the number, then a Birthdate line that shows PatientSSN, then the sex
                // code. The KITH loader overwrites PatientSSN with the DateOfBirth value whenever
                // no FNR is found and a date of birth is present.
                if (_remInfo.PatientNumberType == "FNR")
                {
                    sb.AppendLine(_remInfo.PatientNumberType + ": " + _remInfo.PatientSSN);
                }
                else
                {
                    sb.AppendLine(_remInfo.PatientNumberType + ": " + _remInfo.PatientNumber);
                    sb.AppendLine("Birthdate: " + _remInfo.PatientSSN);
                    sb.AppendLine("Sex: " + _remInfo.PatientSex);
                }
                return sb.ToString();
            }
        }

        /// <summary>
        /// Gets the patient name from the Remittancexml
        /// </summary>
        public string PatientName
        {
            get
            {
                // When a KiRemittance is loaded, its patient name is used whatever the MessageType
                // is.
                if (KiRemittance != null)
                {
                    return KiRemittance.Patient.PatientName;
                }

                // Otherwise the stored document is parsed again, and the Name of each Patient
                // under a ServReq element is taken. A missing Name gives an empty string.
                var names = from a in ConvertBase64ToXml().Descendants("ServReq").
                                Select(p => new
                                {
                                    patient = p.Element("Patient"),
                                    p
                                })
                            where a.patient != null
                            select (string)a.p.Element("Patient").Element("Name") ?? "";

                string patientName = "";
                // When several matches exist the last one is kept. With no match the result is an
                // empty string.
                foreach (var n in names)
                {
                    patientName = n;
                }
                return patientName;
            }
        }

        public byte AddressProtection
        {
            get
            {
                // Only KITH messages may load _remInfo lazily. Other types throw unless it is
                // already loaded.
                if (_remInfo == null)
                {
                    switch (MessageType)
                    {
                        case ExternalMessageTypesEnum.REMITTANCE_KITH:
                            _remInfo = GetRemittanceInfoFromXml();
                            break;
                        default:
                            throw new Exception("Unknown enum: " + MessageType);
                    }
                }

                // Returns 0 when there is no service request id. Otherwise the protection byte
                // comes from the AddressProtection helper for that id.
                return !string.IsNullOrEmpty(_remInfo.ServReq_ID) ? OPUS.BusinessLogic.Helpers.AddressProtection.GetAddressProtection(_remInfo.ServReq_ID) : (byte)0;
            }
        }

        /// <summary>
        /// Gets the medications from the Remittance
        /// </summary>
        public Collection<Medication> Pharmaceuticals
        {
            get
            {
                // KITH messages build a new Medication list from the document on each read. KI
                // messages return KiRemittance.Medications.
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        _pharmaceuticals = GetListOfMedicationsFromKITHXml();
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        _pharmaceuticals = KiRemittance.Medications;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }

                return _pharmaceuticals;
            }
        }

        /// <summary>
        /// Gets the pharmaceuticals as med that should be stored in the database.
        /// </summary>
        public string PharmaceuticalsASMedb
        {
            get
            {
                // Returns the MEDB observation texts as one string for KITH messages and always
                // returns null for KI messages. Other types throw, which also affects ToKITHXml
                // and ToInternalXml because both read this property.
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        _pharmaceuticalsAsMedb = GetStringOfMedicationsFromKITHXml();
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        _pharmaceuticalsAsMedb = null;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }

                return _pharmaceuticalsAsMedb;
            }
        }

        /// <summary>
        /// Just a temporary solution for retrieving the raw data.
        /// </summary>
        public string RawMessage { get; set; }

        public string RecieverInformationDescription
        {
            get
            {
                if (RemittanceInfo == null)
                {
                    GetRemittanceInfoFromXml();
                }

                // The description text is built by the tooltip helper from this instance's current
                // RemittanceInfo.
                return _toolTipHelper.GetRecieverInformationDescription();
            }
        }

        internal string MissingHerIdReplacement()
        {
            // KI messages get an empty placeholder. Other messages get the resource text for a
            // missing id.
            return IsKiMessage() ? "" : Properties.Resources.strIdIsMissingMessage;
        }

        /// <summary>
        /// Gets or sets the RemittanceDeadline.
        /// </summary>
        public DateTime RemittanceDeadline { get; set; }

        /// <summary>
        /// Gets the RemittanceInfo object with information that is related to the remittance.
        /// </summary>
        public RemittanceInfo RemittanceInfo
        {
            // Creates an empty RemittanceInfo on first access and stores it in _remInfo. After
            // that, the _remInfo == null checks in the other getters no longer load from the XML,
            // so call GetRemittanceInfoFromXml before this property when parsed values are wanted.
            get { return _remInfo ?? (_remInfo = new RemittanceInfo()); }
        }

        /// <summary>
        /// Gets the value for the RemmitancePriority field.
        /// </summary>
        public string RemittancePriority
        {
            get
            {
                // KITH priorities are the concatenated V attributes of ReqServ Priority elements.
                // KI messages return KiRemittance.Priority.
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        _remittancePriority = GetDataFromKITHXml("RemittancePriority");
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        _remittancePriority = KiRemittance.Priority;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }
                return _remittancePriority;
            }
        }

        /// <summary>
        /// Gets or sets the RemittanceRecordTransferred.
        /// </summary>
        public RemittanceRecordTransferredEnum RemittanceRecordTransferred { get; set; }

        /// <summary>
        /// Gets or sets the RemittanceStatus.
        /// </summary>
        public RemittanceStatusEnum RemittanceStatus { get; set; }

        /// <summary>
        /// Gets or sets the ResponseCount.
        /// </summary>
        public Int32 ResponseCount { get; set; }

        public string SenderInformationDescriotion
        {
            get
            {
                // Loads _remInfo on first use and then hands text building to the tooltip helper.
                if (_remInfo == null)
                {
                    _remInfo = GetRemittanceInfoFromXml();
                }

                return _toolTipHelper.GetSenderInformationDescription();
            }
        }

        internal string FormattedSenderId()
        {
            // On KI messages the sender id is the treater's employee number and is returned even
            // when empty. Other messages return ReferringTreaterId, or the missing-id resource
            // text when that id is null or empty.
            if (IsKiMessage())
            {
                return RemittanceInfo.ReferringTreaterEmployeeNumber;
            }

            if (!string.IsNullOrEmpty(RemittanceInfo.ReferringTreaterId))
            {
                return RemittanceInfo.ReferringTreaterId;
            }
            return Properties.Resources.strIdIsMissingMessage;
        }

        internal string FormattedReceiverId()
        {
            // Mirrors FormattedSenderId for the receiving treater, using the receiver employee
            // number or ReceiverTreaterId.
            if (IsKiMessage())
            {
                return RemittanceInfo.RecieverTreaterEmployeeNumber;
            }

            if (!string.IsNullOrEmpty(RemittanceInfo.ReceiverTreaterId))
            {
                return RemittanceInfo.ReceiverTreaterId;
            }
            return Properties.Resources.strIdIsMissingMessage;
        }

        internal bool IsKiMessage()
        {
            // Both the KI referral type and the KI response type count as KI here. The property
            // getters' switches accept only Remittance_KI, so a KI response passes this check but
            // throws in those getters.
            return MessageType == ExternalMessageTypesEnum.Remittance_KI || MessageType == ExternalMessageTypesEnum.RemittanceResponse_KI;
        }

        /// <summary>
        /// Gets the ServReq in the Remittance.
        /// </summary>
        public string ServReq
        {
            get
            {
                // Gets the raw service type code. The KI branch reads the _kiRemittance field
                // directly, so it needs the deserialized message to be loaded.
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                        _servReq = GetDataFromKITHXml("ServReq");
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        _servReq = _kiRemittance.ServType;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }

                // The one-letter codes N, C, M and A are replaced with localized resource texts.
                // Any other value, including an empty string, is returned unchanged.
                switch (_servReq)
                {
                    case "N":
                        _servReq = Properties.Resources.RemittanceNew;
                        break;
                    case "C":
                        _servReq = Properties.Resources.RemittanceCancel;
                        break;
                    case "M":
                        _servReq = Properties.Resources.RemittanceModify;
                        break;
                    case "A":
                        _servReq = Properties.Resources.RemittanceAdd;
                        break;
                }
                return _servReq;
            }
        }

        /// <summary>
        /// Gets the value for the WishedTreatment field.
        /// </summary>
        public string WishedTreatment
        {
            get
            {
                // This getter also accepts RemittanceResponse_KITH and reads it from the document
                // in the same way as a KITH referral. The KI branch uses PreferredTreatment.
                switch (MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                    case ExternalMessageTypesEnum.RemittanceResponse_KITH:
                        _preferredTreatment = GetDataFromKITHXml("WishedTreatment");
                        break;
                    case ExternalMessageTypesEnum.Remittance_KI:
                        _preferredTreatment = KiRemittance.PreferredTreatment;
                        break;
                    default:
                        throw new Exception("Unknown enum: " + MessageType);
                }
                return _preferredTreatment;
            }
        }

        /// <summary>
        /// Gets or sets the Logger
        /// </summary>
        public ServiceLogger<Remittance> logger
        {
            get
            {
                // Creates the logger the first time it is needed. An instance assigned through the
                // setter takes its place.
                if (_logger == null)
                {
                    _logger = new ServiceLogger<Remittance>();
                }
                return _logger;
            }
            set { _logger = value; }
        }

        internal KiRemittance KiRemittance
        {
            get
            {
                // Returns the field with no loading. It is null until GetRemittanceInfoFromKiXml
                // or ToKiInternalXml has run.
                return _kiRemittance;
            }
        }

        #region ICloneable members
        public object Clone()
        {
            // MemberwiseClone makes a shallow copy. The clone shares _remInfo, _kiRemittance and
            // the collections with the original, and its readonly _toolTipHelper still refers to
            // the original instance.
            return MemberwiseClone();
        }
        #endregion

        #region Private and internal methods

        /// <summary>
        /// Gets the data from kith XML.
        /// </summary>
        /// <param name="propertyName">Name of the property to use. The possible values are:
        /// CurrentProblem
        /// Findings
        /// Cave
        /// EarlierDiseases
        /// Family
        /// WishedTreatment
        /// RemittancePriority
        /// ServReq
        /// </param>
        /// <returns>The value of the fetched xml element.</returns>
        private string GetDataFromKITHXml(string propertyName)
        {
            // Parses the stored message again on each call, so every property read costs a full
            // document conversion.
            XDocument thisInfo = ConvertBase64ToXml();
            // Property names outside the listed cases fall through the switch and return this
            // empty string.
            string thisOutput = String.Empty;

            switch (propertyName)
            {
                case "CurrentProblem":
                    // Takes every ReasonAsText whose Heading V equals PROB (case-sensitive) and
                    // appends its text followed by "\n\r". Texts "a" and "b" give "a\n\rb\n\r". A
                    // ReasonAsText without a Heading throws NullReferenceException while the loop
                    // runs.
                    var currentProbs = from currentProblem in thisInfo.Descendants("ReasonAsText").Where(currentProblem => currentProblem.Element("Heading").Attribute("V").Value == "PROB") select new { TextResultValue = (string)currentProblem.Element("TextResultValue") ?? "" };
                    foreach (var cp in currentProbs)
                    {
                        thisOutput = thisOutput + cp.TextResultValue + "\n\r";
                    }
                    break;
                case "Findings":
                    // Type V is read through a string cast, so a missing V attribute simply fails
                    // the match. Items without an Observation are skipped, and a missing
                    // Description adds an empty line.
                    var findings = from findingsObs in thisInfo.Descendants("InfItem").Where(findingsObs => (string)findingsObs.Element("Type").Attribute("V") == "FUNN" && findingsObs.Element("Observation") != null) select new { Description = (string)findingsObs.Element("Observation").Element("Description") ?? "" };
                    foreach (var f in findings)
                    {
                        thisOutput = thisOutput + f.Description + "\n\r";
                    }
                    break;
                case "Cave":
                    // Unlike Findings, this reads Type V with .Value, so an InfItem with a Type
                    // but no V attribute throws. A missing Type element throws in both cases.
                    var caves = from caveObs in thisInfo.Descendants("InfItem").Where(caveObs => caveObs.Element("Type").Attribute("V").Value == "CAVE" && caveObs.Element("Observation") != null) select new { Description = (string)caveObs.Element("Observation").Element("Description") ?? "" };
                    foreach (var c in caves)
                    {
                        thisOutput = thisOutput + c.Description + "\n\r";
                    }
                    break;
                case "EarlierDiseases":
                    // Observation is checked before the Type code here, so items without an
                    // Observation are skipped before Type is read.
                    var diseases = from anamObs in thisInfo.Descendants("InfItem").Where(disease => disease.Element("Observation") != null && disease.Element("Type").Attribute("V").Value == "ANAM")
                                   select new
                                   {
                                       Description = (string)anamObs.Element("Observation").Element("Description") ?? ""
                                   };
                    foreach (var d in diseases)
                    {
                        thisOutput = thisOutput + d.Description + "\n\r";
                    }
                    break;
                case "Family":
                    // Each match replaces the previous value instead of appending to it, so the
                    // result is the last FA text followed by "\n\r".
                    var family = from familyInfo in thisInfo.Descendants("ReasonAsText").Where(familyInfo => familyInfo.Element("Heading").Attribute("V").Value == "FA")
                                 select new
                                 {
                                     TextResultValue = (string)familyInfo.Element("TextResultValue") ?? ""
                                 };
                    foreach (var fa in family)
                    {
                        thisOutput = fa.TextResultValue + "\n\r";
                    }
                    break;
                case "WishedTreatment":
                    // Joins every UTRED reason text with the same "\n\r" separator that
                    // CurrentProblem uses.
                    var wishedTreatment = from wishedTreat in thisInfo.Descendants("ReasonAsText").Where(wishedTreat => wishedTreat.Element("Heading").Attribute("V").Value == "UTRED")
                                          select new
                                          {
                                              TextResultValue = (string)wishedTreat.Element("TextResultValue") ?? ""
                                          };
                    foreach (var wt in wishedTreatment)
                    {
                        thisOutput = thisOutput + wt.TextResultValue + "\n\r";
                    }
                    break;

                case "RemittancePriority":
                    // Only ReqServ elements with a Priority child count. Their V values are joined
                    // with no separator, so two entries "1" and "2" give "12", and a missing V
                    // contributes an empty string.
                    var remPriority = from remittancePriority in thisInfo.Descendants("ReqServ").Where(remittancePriority => remittancePriority.Element("Priority") != null)
                                      select new
                                      {
                                          priority = AttributeHelperMethod(remittancePriority.Element("Priority"), "V") ?? ""
                                      };
                    foreach (var rp in remPriority)
                    {
                        thisOutput += rp.priority;
                    }
                    break;
                case "ServReq":
                    // Reads ServType V from every ServReq that has one. The last value wins, and
                    // the result stays empty when none exists.
                    var servReq = from se in thisInfo.Descendants("ServReq").Where(se => se.Element("ServType") != null)
                                  select new
                                  {
                                      type = (string)se.Element("ServType").Attribute("V") ?? ""
                                  };
                    foreach (var sr in servReq)
                    {
                        thisOutput = sr.type;
                    }
                    break;
            }
            return thisOutput;
        }

        private Collection<Medication> GetListOfMedicationsFromKITHXml()
        {
            // Takes only Medication elements whose parent is InfItem. A Medication without DrugId
            // throws. Missing Status or UnitDose give null values through AttributeHelperMethod,
            // while Comment and DosageText default to empty strings.
            var medications = from m in ConvertBase64ToXml().Descendants("Medication").Where(m => m.Parent.Name == "InfItem")
                              select new
                              {
                                  id = (string) m.Element("DrugId").Attribute("V") ?? "",
                                  comment = (string) m.Element("Comment") ?? "",
                                  status = AttributeHelperMethod(m.Element("Status"), "V"),
                                  unit = AttributeHelperMethod(m.Element("UnitDose"), "U"),
                                  form = AttributeHelperMethod(m.Element("UnitDose"), "V"),
                                  dosage = (string)m.Element("DosageText") ?? ""
                              };


            var thisOutput = new Collection<Medication>();
            foreach (var m in medications)
            {
                // DrugId V becomes Name and Comment becomes Strenght. The UnitDose U and V
                // attributes fill Unit and Form respectively.
                thisOutput.Add(new Medication { Name = m.id, Form = m.form, Status = m.status, Unit = m.unit, Dosage = m.dosage, Strenght = m.comment });
            }
            return thisOutput;
        }

        /// <summary>
        /// Gets an string of medications e.g. that can be stored as MED. 
        /// </summary>
        /// <returns>A long string of med:s.</returns>
        private string GetStringOfMedicationsFromKITHXml()
        {
            // Collects the Observation Description of each MEDB InfItem. Items without an
            // Observation are skipped.
            var medications = from a in ConvertBase64ToXml().Descendants("InfItem").
                                  Select(m => new
                                  {
                                      m,
                                      obs = m.Element("Observation")
                                  })
                              where a.obs != null && a.m.Element("Type").Attribute("V").Value == "MEDB"
                              select new { wholeList = (string)a.m.Element("Observation").Element("Description") ?? "" };
            // Starts as null, so the result is null when no MEDB item exists. With items "A" and
            // "B" the result is "A\nB\n", because concatenating onto null begins with the first
            // text.
            string thisOutput = null;
            foreach (var m in medications)
            {
                thisOutput = thisOutput + m.wholeList + "\n";
            }
            return thisOutput;
        }


        /// <summary>
        /// Gets the diagnosis from the kith xml.
        /// </summary>
        /// <returns>a Collection of Diagnosis</returns>
        private Collection<Diagnosis> GetDiagnosisFromKITHXml()
        {
            // Reads every Concept element anywhere in the document, not just those under a
            // diagnosis section. A missing V or DN attribute becomes an empty string.
            var diagnosis = from d in ConvertBase64ToXml().Descendants("Concept")
                            select new
                            {
                                code = d.Attribute("V") != null ? (string)d.Attribute("V") : "",
                                display_name = d.Attribute("DN") != null ? (string)d.Attribute("DN") : ""
                            };
            var thisOutput = new Collection<Diagnosis>();
            foreach (var d in diagnosis)
            {
                thisOutput.Add(new Diagnosis { Name = d.display_name, Code = d.code });
            }
            return thisOutput;
        }


        /// <summary>
        /// Deserializes the RemittanceInfo from xml.
        /// </summary>
        /// <returns>A RemittanceInfo object.</returns>
        public RemittanceInfo GetRemittanceInfoFromXml()
        {
            // Only Remittance_KI uses the KI deserializer. Every other type, including
            // RemittanceResponse_KI, is parsed as KITH XML.
            return MessageType == ExternalMessageTypesEnum.Remittance_KI ? GetRemittanceInfoFromKiXml() : GetRemittanceInfoFromKithXml();
        }

        private RemittanceInfo GetRemittanceInfoFromKiXml()
        {
            // An existing _remInfo is reused, so fields not assigned below keep whatever values
            // they had before.
            if (_remInfo == null)
            {
                _remInfo = new RemittanceInfo();
            }
            // Deserializes XmlMessage again on every call and replaces _kiRemittance. The lines
            // that follow read through KiRemittance, which now returns this new object.
            _kiRemittance = DeserializeKiRemittanceFromXml(XmlMessage);

            _remInfo.ServReq_ID = KiRemittance.ID.ToString();
            _remInfo.ServReq_MsgDescr = KiRemittance.RemittanceType;
            _remInfo.TreatmentFee = KiRemittance.TreatmentFee;
            _remInfo.Priority = KiRemittance.Priority;
            _remInfo.ServReq_ServType = KiRemittance.ServType;
            // patient
            _remInfo.PatientName = KiRemittance.Patient.PatientName;
            _remInfo.PatientAddress1 = KiRemittance.Patient.Address;
            _remInfo.PatientPostcode = KiRemittance.Patient.PostalAddress;
            _remInfo.PatientCity = KiRemittance.Patient.City;
            // KI patients are always recorded as FNR, with the KI PatientID stored as the SSN.
            _remInfo.PatientNumberType = "FNR";
            _remInfo.PatientSSN = KiRemittance.Patient.PatientID;
            _remInfo.PatientPhone = KiRemittance.Patient.Phone1;
            _remInfo.PatientPhone2 = KiRemittance.Patient.Phone2;
            // The Sex enum is stored as its integer text. ToKiInternalXml parses it back and
            // accepts only 0 to 2.
            _remInfo.PatientSex = ((int) KiRemittance.Patient.PatientSex).ToString();
            // The sender counts as a service only when it is flagged as one and its service id
            // passes TbaHelper.IsServiceHerId. In that case the institution fields are cleared and
            // the service fields are filled.
            if (KiRemittance.Sender.IsService && TbaHelper.IsServiceHerId(KiRemittance.Sender.ServiceHerIdNumber))
            {
                _remInfo.IsService = true;
                _remInfo.InstName = "";
                _remInfo.InstNumber = "";
                _remInfo.ServiceName = KiRemittance.Sender.ServiceName;
                _remInfo.ServiceHerIdNumber = KiRemittance.Sender.ServiceHerIdNumber;
                _remInfo.DepartmentHerId = KiRemittance.Sender.DepartmentHerId;
            }
            else
            {
                _remInfo.IsService = false;
                _remInfo.InstName = KiRemittance.Sender.OrganisationName;
                _remInfo.InstNumber = KiRemittance.Sender.OrganisationNumber;
                _remInfo.ServiceName = "";
                _remInfo.ServiceHerIdNumber = "";
                // In the non-service case the department HER id slot receives the sender's
                // DepartmentNumber.
                _remInfo.DepartmentHerId = KiRemittance.Sender.DepartmentNumber;

            }
            // These fields are copied whichever sender branch was taken. Numeric ids are converted
            // to strings.
            _remInfo.InstActorId = KiRemittance.Sender.OrganisationID;
            _remInfo.DepartmentName = KiRemittance.Sender.DepartmentName;
            _remInfo.DepartmentActorId = KiRemittance.Sender.DepartmentID.ToString();
            _remInfo.DepartmentTypeId = "";
            _remInfo.ReferringTreaterName = KiRemittance.Sender.ReferringTreater;
            _remInfo.ReferringTreaterId = KiRemittance.Sender.ReferringTreaterID.ToString();
            _remInfo.ReferringTreaterTitle = KiRemittance.Sender.ReferringTreaterTitle;
            _remInfo.ReferringTreaterEmployeeNumber = KiRemittance.Sender.ReferringTreaterEmployeeNumber;
            _remInfo.ReferringStudentName = KiRemittance.Sender.ReferringStudent;
            _remInfo.ReferringStudentTitle = KiRemittance.Sender.ReferringStudentTitle;
            _remInfo.ReferringStudentEmployeeNumber = KiRemittance.Sender.ReferringStudentEmployeeNumber;

            // Applies the same service test to the receiver. For a service receiver the department
            // fields come from the KI receiver, and the institution fields are cleared.
            if (KiRemittance.Reciever.IsService && TbaHelper.IsServiceHerId(KiRemittance.Reciever.ServiceHerIdNumber))
            {
                _remInfo.ReceiverIsService = true;
                _remInfo.IsService = true;


                _remInfo.ReciverInstName = "";
                _remInfo.ReciverInstNumber = "";
                _remInfo.ReciverDepartmentName = KiRemittance.Reciever.DepartmentName;
                _remInfo.ReciverDepartmentHerId = KiRemittance.Reciever.DepartmentHerId;

                _remInfo.ReceiverDepartmentTypeId = "Her";

                _remInfo.ReceiverServiceName = KiRemittance.Reciever.ServiceName;
                _remInfo.ReceiverServiceHerIdNumber = KiRemittance.Reciever.ServiceHerIdNumber;
            }
            else
            {
                // A non-service receiver gets its institution, department and treater fields, with
                // the department and treater ids converted to strings.
                _remInfo.IsService = false;
                _remInfo.ReciverInstName = KiRemittance.Reciever.OrganisationName;
                _remInfo.ReciverInstNumber = KiRemittance.Reciever.OrganisationNumber;
                _remInfo.ReciverDepartmentName = KiRemittance.Reciever.DepartmentName;
                _remInfo.ReceiverDepartmentActorID = KiRemittance.Reciever.DepartmentID.ToString();
                _remInfo.ReceiverServiceName = "";
                _remInfo.ReceiverServiceHerIdNumber = "";
                _remInfo.ReceiverTreaterName = KiRemittance.Reciever.RecievingTreater;
                _remInfo.ReceiverTreaterId = KiRemittance.Reciever.RecievingTreaterID.ToString();
                _remInfo.RecieverTreaterTitle = KiRemittance.Reciever.RecievingTreaterTitle;
                _remInfo.RecieverTreaterEmployeeNumber = KiRemittance.Reciever.RecievingTreaterEmployeeNumber;
            }

            // Replaces the copy list with a new collection. Every KI copy receiver is marked
            // SEND_INTERNALLY, and the fields KI does not carry are set to empty strings.
            _remInfo.CopyRecipients = new ObservableCollection<MessageRecipients>();
            foreach (var copyReceiver in KiRemittance.CopyRecievers)
            {
                _remInfo.CopyRecipients.Add(new MessageRecipients
                {
                    DepartmentActorId = copyReceiver.DepartmentID.ToString(),
                    DepartmentOrgNo = copyReceiver.DepartmentNumber,
                    DepartmentId = "",
                    DepartmentName = copyReceiver.DepartmentName,
                    DepartmentTypeId = "",
                    InstID = "",
                    InstOrgNo = copyReceiver.OrganisationNumber,
                    InstName = copyReceiver.OrganisationName,
                    InstActorId = copyReceiver.OrganisationID,
                    InstTypeId = "",
                    MessageSendMode = MessageSendModeEnum.SEND_INTERNALLY,
                    PersonId = copyReceiver.RecievingTreaterID.ToString(),
                    PersonName = copyReceiver.RecievingTreater
                });
            }

            // The attachment list is always replaced. For each stored id the file data is fetched
            // through FileController and converted, and the id is written back as FileGuid.
            _remInfo.ListOfAttachements = new ObservableCollection<Attachements>();
            if (KiRemittance.AttachementsIds != null && KiRemittance.AttachementsIds.Count > 0)
            {
                var fileController = new FileController();
                foreach (Guid attachementsId in KiRemittance.AttachementsIds)
                {
                    Attachements project = fileController.GetFileData(attachementsId).ConvertToAttachements();
                    project.FileGuid = attachementsId;
                    _remInfo.ListOfAttachements.Add(project);
                }
            }

            // Medications and diagnoses are copied by reference from the deserialized message.
            _remInfo.Pharmaceuticals = KiRemittance.Medications;
            _remInfo.Diagnosis = KiRemittance.Diagnoses;

            return _remInfo;
        }

        private KiRemittance DeserializeKiRemittanceFromXml(string kiRemittanceXml)
        {
            // The instance is created only to supply its runtime type to XmlSerializer. The
            // returned object is a separate, newly deserialized one.
            var remittance = new KiRemittance();
            using (var sr = new System.IO.StringReader(kiRemittanceXml))
            {
                // DTDs are ignored instead of processed, and the input must be a complete
                // document. Malformed XML or a null string makes this method throw to the caller.
                var settings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Ignore, ConformanceLevel = ConformanceLevel.Document };
                using (XmlReader reader = XmlReader.Create(sr, settings))
                {
                    var deSerializer = new XmlSerializer(remittance.GetType());
                    return (KiRemittance)deSerializer.Deserialize(reader);
                }
            }
        }

        /// <summary>
        /// Deserializes the RemittanceInfo from xml.
        /// </summary>
        /// <returns>A RemittanceInfo object.</returns>
        private RemittanceInfo GetRemittanceInfoFromKithXml()
        {
            try
            {
                // The whole KITH parse runs inside one try. Any exception that the inner handlers
                // do not catch is rethrown as a new Exception with a fixed prefix and the original
                // message, without the original exception as InnerException.
                XDocument thisOutput = ConvertBase64ToXml();
                // Starts true, so the FNR lookup below always runs. The flag becomes false only
                // when an FNR patient is found, and that decides whether the HNR, DNR, sex and
                // birthdate lookups run.
                bool noFnrFound = true;

                //Check if RemittanceInfo is instanced, if not then create new object
                if (_remInfo == null)
                {
                    _remInfo = new RemittanceInfo();
                }

                /*
                * Deserialize values
                */
                //Patient name
                var patientName = from a in thisOutput.Descendants("Patient").Select(p => new
                {
                    p,
                    address = p.Element("Address")
                })
                                  where a.address != null
                                  select new
                                  {
                                      // Only Patient elements that have an Address contribute, so
                                      // a patient without an address leaves the name unset. With
                                      // several matches the last one wins.
                                      name = (string)a.p.Element("Name") ?? "",
                                      address = (string)a.p.Element("Address").Element("StreetAdr") ?? "",
                                      postalCode = (string)a.p.Element("Address").Element("PostalCode") ?? "",
                                      city = (string)a.p.Element("Address").Element("City") ?? ""
                                  };

                foreach (var i in patientName)
                {
                    _remInfo.PatientName = i.name;
                    _remInfo.PatientAddress1 = i.address;
                    _remInfo.PatientPostcode = i.postalCode;
                    _remInfo.PatientCity = i.city;
                }

                //Patient number type
                //If FNR exists
                if (noFnrFound)
                {
                    try
                    {
                        // The query runs lazily, so a Patient without TypeOffId throws inside the
                        // foreach, where the empty catch discards the error. The values set before
                        // the failure stay in place.
                        var fnrNumber = from p in thisOutput.Descendants("Patient").Where(p => (string)p.Element("TypeOffId").Attribute("V") == "FNR")
                                        select new
                                        {
                                            patinetNumberType = "FNR",
                                            personalNo = (string)p.Element("OffId") ?? ""
                                        };
                        foreach (var i in fnrNumber)
                        {
                            _remInfo.PatientNumberType = i.patinetNumberType;
                            _remInfo.PatientSSN = i.personalNo;
                            noFnrFound = false;
                        }

                    }
                    catch (Exception)
                    {

                    }
                }
                //If HNR exists
                if (noFnrFound)
                {
                    try
                    {
                        // Runs only when no FNR was found. HNR and DNR are then checked in turn,
                        // and a later match overwrites PatientNumberType and PatientNumber.
                        var hnrNumber = from a in thisOutput.Descendants("Patient").Select(p => new
                        {
                            p,
                            birthdate = p.Element("DateOfBirth")
                        })
                                        where (string)a.p.Element("TypeOffId").Attribute("V") == "HNR"
                                        select new
                                        {
                                            patinetNumberType = "HNR",
                                            helpNumber = (string)a.p.Element("OffId") ?? ""
                                        };
                        foreach (var i in hnrNumber)
                        {
                            _remInfo.PatientNumberType = i.patinetNumberType;
                            _remInfo.PatientNumber = i.helpNumber;
                        }

                    }
                    catch (Exception)
                    {

                    }

                    try
                    {
                        // A DNR identity fills both PatientNumber and PatientSSN with the same
                        // value.
                        var hnrNumber = from p in thisOutput.Descendants("Patient").Where(p => (string)p.Element("TypeOffId").Attribute("V") == "DNR")
                                        select new
                                        {
                                            patinetNumberType = "DNR",
                                            dNumber = (string)p.Element("OffId") ?? "",
                                        };
                        foreach (var i in hnrNumber)
                        {
                            _remInfo.PatientNumberType = i.patinetNumberType;
                            _remInfo.PatientNumber = i.dNumber;
                            _remInfo.PatientSSN = i.dNumber;
                        }

                    }
                    catch (Exception)
                    {

                    }
                    //Patient sex
                    try
                    {
                        // Takes the Sex V code of the last Patient that has a Sex element. Any
                        // failure is discarded.
                        var birthdate = from p in thisOutput.Descendants("Patient").Where(p => p.Element("Sex") != null)
                                        select new
                                        {
                                            sex = (string)p.Element("Sex").Attribute("V") ?? ""
                                        };
                        foreach (var i in birthdate)
                        {
                            _remInfo.PatientSex = i.sex;
                        }
                    }
                    catch (Exception)
                    {

                    }

                    //birthdate
                    try
                    {
                        // Runs after the DNR block, so a DateOfBirth V value replaces the
                        // PatientSSN set there. For example, a DNR patient with a birth date ends
                        // with PatientSSN holding the date text.
                        var patientsex = from p in thisOutput.Descendants("Patient").Where(p => p.Element("DateOfBirth") != null)
                                         select new
                                         {
                                             dateOfBirth = (string)p.Element("DateOfBirth").Attribute("V") ?? ""
                                         };

                        foreach (var i in patientsex)
                        {
                            _remInfo.PatientSSN = i.dateOfBirth;
                        }
                    }
                    catch (Exception)
                    {

                    }
                }

                //Patient phone
                var telNumbers = thisOutput.Descendants("Patient").Descendants("Address").
                                 SelectMany(x => x.Descendants("TeleAddress")).ToList();
                // Only TeleAddress elements inside a Patient Address are used. The first one
                // becomes PatientPhone and the second becomes PatientPhone2, and any more are
                // ignored.
                if (telNumbers.Count > 0)
                {
                    var phoneNumberselect = from s in telNumbers select new { telephone = (string)s.Attribute("V") ?? "" };
                    var firstPhoneNumber = phoneNumberselect.First();
                    _remInfo.PatientPhone = firstPhoneNumber.telephone;

                    // FirstOrDefault returns null for the anonymous type when there is only one
                    // number, so PatientPhone2 then keeps its previous value.
                    var secondPhoneNumber = phoneNumberselect.Skip(1).FirstOrDefault();
                    if (secondPhoneNumber != null)
                        _remInfo.PatientPhone2 = secondPhoneNumber.telephone;
                }

                //Sender organization name
                var senderOrganizationName = from o in thisOutput.Descendants("Inst").Where(o => o.Parent.Parent.Name == "Requester")
                                             select new
                                             {
                                                 org_name = (string)o.Element("Name") ?? "",
                                                 org_id = (string)o.Element("Id") ?? "",
                                                 type_id = (string)o.Element("TypeId").Attribute("V") ?? ""
                                             };

                // Uses Inst elements two levels below Requester. A missing TypeId throws here,
                // outside the inner try blocks, and reaches the outer rewrap. The last match wins.
                foreach (var i in senderOrganizationName)
                {
                    _remInfo.InstName = i.org_name;
                    _remInfo.InstNumber = i.org_id;
                    _remInfo.InstTypeId = i.type_id;
                }
                //Sender DepartmentName
                var senderDepartmentName = from d in thisOutput.Descendants("Dept").Where(r => r.Parent.Parent.Parent.Name == "Requester" && (string)r.Element("TypeId") != null)
                                           select new
                                           {
                                               dep_name = (string)d.Element("Name") ?? "",
                                               department_id = (string)d.Element("Id") ?? "",
                                               dep_typeid = (string)d.Element("TypeId").Attribute("V") ?? ""
                                           };
                foreach (var i in senderDepartmentName)
                {
                    // This step needs InstName and InstNumber from the step above. A service id
                    // moves the institution values into the department slots, stores the
                    // department as the service, sets the type to Her and clears the institution
                    // fields.
                    if (TbaHelper.IsServiceHerId(i.department_id))
                    {
                        _remInfo.IsService = true;
                        _remInfo.ServiceName = i.dep_name;
                        _remInfo.ServiceHerIdNumber = i.department_id;
                        _remInfo.DepartmentName = _remInfo.InstName;
                        _remInfo.DepartmentHerId = _remInfo.InstNumber;
                        _remInfo.DepartmentTypeId = "Her";

                        _remInfo.InstName = "";
                        _remInfo.InstNumber = "";

                    }
                    else
                    {
                        _remInfo.DepartmentName = i.dep_name;
                        _remInfo.DepartmentHerId = i.department_id;
                        _remInfo.DepartmentTypeId = i.dep_typeid;
                    }
                }
                //Sender referring treater name
                var senderReferringTreaterName = from p in thisOutput.Descendants("HCPerson").Where(r => r.Parent.Parent.Parent.Name == "Requester" && (string)r.Element("TypeId") != null)
                                                 select new
                                                 {
                                                     name = (string)p.Element("Name") ?? "",
                                                     id = (string)p.Element("Id") ?? "",
                                                     typeOfId = (string)p.Element("TypeId").Attribute("V") ?? ""
                                                 };
                // Name, id and type code come from the last HCPerson under Requester that has a
                // TypeId. The id is also copied to ReferringTreaterHerId, but only when the type
                // code is exactly HER.
                foreach (var i in senderReferringTreaterName)
                {
                    _remInfo.ReferringTreaterName = i.name;
                    _remInfo.ReferringTreaterId = i.id;
                    if (i.typeOfId == "HER")
                        _remInfo.ReferringTreaterHerId = i.id;

                    _remInfo.ReferringTreaterTypeId = i.typeOfId;
                }
                // Sender fastlege

                var senderFastlegeNamn = from p in thisOutput.Descendants("HCProf").Where(r => r.Parent.Parent.Name == "PatRelHCP")
                                         select new
                                         {
                                             name = (string)p.Element("Name") ?? "",
                                             id = (string)p.Element("Id") ?? ""
                                         };
                // The FastLege name and id come from HCProf elements whose grandparent is
                // PatRelHCP. The last match wins.
                foreach (var i in senderFastlegeNamn)
                {
                    _remInfo.FastLegeName = i.name;
                    _remInfo.FastLegeHPR = i.id;
                }

                //Reciever organization name
                var recieverOrgName = from o in thisOutput.Descendants("Inst").Where(r => r.Parent.Parent.Name == "ServProvider")
                                      select new
                                      {
                                          org_name = (string)o.Element("Name") ?? "",
                                          org_id = (string)o.Element("Id") ?? "",
                                          type_id = (string)o.Element("TypeId").Attribute("V") ?? ""
                                      };
                // Uses the same Inst pattern as the sender, but under ServProvider. A missing
                // TypeId throws to the outer handler.
                foreach (var i in recieverOrgName)
                {
                    _remInfo.ReciverInstName = i.org_name;
                    _remInfo.ReciverInstNumber = i.org_id;
                    _remInfo.ReciverInstTypeId = i.type_id;
                }

                //Reciever Department name
                var recieverDepartmentName = from a in thisOutput.Descendants("Inst").
                                                 Select(i => new
                                                 {
                                                     i,
                                                     dept = i.Element("Dept")
                                                 })
                                             where a.dept != null && a.i.Parent.Parent.Name == "ServProvider" && (string)a.dept.Element("TypeId") != null
                                             select new
                                             {
                                                 dep_name = (string)a.i.Element("Dept").Element("Name") ?? "",
                                                 department_id = (string)a.i.Element("Dept").Element("Id") ?? "",
                                                 deT_typeid = (string)a.i.Element("Dept").Element("TypeId").Attribute("V") ?? ""
                                             };
                // Mirrors the sender department logic. It relies on the receiver institution
                // values from the step above, which it moves into the department slots when the
                // department id is a service id.
                foreach (var i in recieverDepartmentName)
                {
                    if (TbaHelper.IsServiceHerId(i.department_id))
                    {
                        _remInfo.ReceiverIsService = true;
                        _remInfo.ReceiverServiceName = i.dep_name;
                        _remInfo.ReceiverServiceHerIdNumber = i.department_id;

                        _remInfo.ReciverDepartmentName = _remInfo.ReciverInstName;
                        _remInfo.ReciverDepartmentHerId = _remInfo.ReciverInstNumber;
                        _remInfo.ReceiverDepartmentTypeId = "Her";

                        _remInfo.ReciverInstName = "";
                        _remInfo.ReciverInstNumber = "";
                    }
                    else
                    {
                        _remInfo.ReciverDepartmentName = i.dep_name;
                        _remInfo.ReciverDepartmentHerId = i.department_id;
                        _remInfo.ReceiverDepartmentTypeId = i.deT_typeid;
                    }
                }

                //Reciever name
                var recieverName = from a in thisOutput.Descendants("Inst").
                                       Select(h => new
                                       {
                                           h,
                                           hcpers = h.Element("HCPerson")
                                       })
                                   where a.hcpers != null && a.h.Parent.Parent.Name == "ServProvider" && (string)a.hcpers.Element("TypeId") != null
                                   select new
                                   {
                                       person_name = (string)a.h.Element("HCPerson").Element("Name") ?? "",
                                       person_id = (string)a.h.Element("HCPerson").Element("Id") ?? "",
                                       person_typeId = (string)a.h.Element("HCPerson").Element("TypeId").Attribute("V") ?? ""
                                   };
                // The receiver treater comes from an HCPerson directly inside a ServProvider Inst
                // that has a TypeId. The last match wins.
                foreach (var i in recieverName)
                {
                    _remInfo.ReceiverTreaterName = i.person_name;
                    _remInfo.ReceiverTreaterId = i.person_id;
                    _remInfo.ReceiverTreaterTypeId = i.person_typeId;
                }
                //ALL Recievers

                var CopyRecipients = from a in thisOutput.Descendants("HCP").
                                         Select(c => new
                                             {
                                                 c,
                                                 inst = c.Element("Inst")
                                             })
                                     where a.c.Parent.Name == "CopyDest"  &&  a.inst != null && a.inst.Element("Dept") !=null

                                     select new
                                         {
                                             // Only HCP elements directly under CopyDest with an
                                             // Inst that has a Dept are used. The Dept Id, Name
                                             // and TypeId V are read with .Value, so a missing one
                                             // throws to the outer rewrap. A missing HCPerson
                                             // gives empty person fields.
                                             EnterpriseID = (string)a.c.Element("Inst").Element("Id") ?? "",
                                             EnterpriseName = (string)a.c.Element("Inst").Element("Name") ?? "",
                                             BusinessID = (string)a.c.Element("Inst").Element("Dept") != null ? a.c.Element("Inst").Element("Dept").Element("Id").Value : string.Empty,
                                             BusinessName = (string)a.c.Element("Inst").Element("Dept") != null ? a.c.Element("Inst").Element("Dept").Element("Name").Value : string.Empty,
                                             BusinessTypeID = (string)a.c.Element("Inst").Element("Dept") != null ? a.c.Element("Inst").Element("Dept").Element("TypeId").Attribute("V").Value : string.Empty,
                                             EmployeeID = (string)a.c.Element("Inst").Element("HCPerson") != null ? a.c.Element("Inst").Element("HCPerson").Element("Id").Value : string.Empty,
                                             EmployeeName = (string)a.c.Element("Inst").Element("HCPerson") != null ? a.c.Element("Inst").Element("HCPerson").Element("Name").Value : string.Empty,
                                             EmployeeTypeID = (string)a.c.Element("Inst").Element("HCPerson") != null ? a.c.Element("Inst").Element("HCPerson").Element("TypeId").Attribute("V").Value : string.Empty
                                         };

                // Replaces the copy list with a new collection on every load. The RemittanceInfo
                // property returns _remInfo here, because _remInfo was created above.
                RemittanceInfo.CopyRecipients = new ObservableCollection<MessageRecipients>();
                foreach (var orgCrs in CopyRecipients)
                {
                    var tmp = new MessageRecipients
                    {
                        InstName = orgCrs.EnterpriseName,
                        InstOrgNo = orgCrs.EnterpriseID,
                        DepartmentName = orgCrs.BusinessName,
                        DepartmentActorId = orgCrs.BusinessID,
                        DepartmentTypeId = orgCrs.BusinessTypeID,
                        PersonName = orgCrs.EmployeeName,
                        PersonId = orgCrs.EmployeeID,
                        PersonTypeId = orgCrs.EmployeeTypeID,
                    };
                    RemittanceInfo.CopyRecipients.Add(tmp);
                }

                //Services

                try
                {
                    // Errors in this block are logged, not thrown. DateTime.Parse uses the current
                    // culture, so an IssueDate that does not parse stops the rest of the block,
                    // including the Priority step, and leaves those fields at their earlier
                    // values.
                    var serviceRequestTypes = from se in thisOutput.Descendants("ServReq").
                                                  Where(se => se.Element("IssueDate") != null && se.Element("ServType") != null && se.Element("MsgDescr") != null && se.Element("MsgDescr") != null)
                                              select new
                                              {
                                                  issueDate = (string)se.Element("IssueDate").Attribute("V") ?? "",
                                                  servType = (string)se.Element("ServType").Attribute("V") ?? "",
                                                  msgDescr = (string)se.Element("MsgDescr").Attribute("V") ?? "",
                                                  msgDescrDN = (string)se.Element("MsgDescr").Attribute("DN") ?? "",
                                                  id = (string)se.Element("Id") ?? ""
                                              };
                    foreach (var i in serviceRequestTypes)
                    {
                        _remInfo.ServReq_IssueDate = DateTime.Parse(i.issueDate);
                        _remInfo.ServReq_ServType = i.servType;
                        _remInfo.ServReq_MsgDescr = i.msgDescr;
                        _remInfo.ServReq_MsgDescrDN = i.msgDescrDN;
                        _remInfo.ServReq_ID = i.id;
                    }

                    var serviceRequest = from a in thisOutput.Descendants("ServReq").Descendants("ReqServ").Select(ser => new { ser, xElement = ser.Element("Priority") })
                                         where a.xElement != null
                                         select new { priority = (string)a.ser.Element("Priority").Attribute("V") ?? "" };
                    foreach (var i in serviceRequest)
                    {
                        _remInfo.Priority = i.priority;
                    }
                }
                catch (Exception ex)
                {
                    logger.Error("GetRemittanceInfoFromXml", ex);
                }
                try
                {
                    // ApprDate and Status are read without a presence check, so a ServRprt missing
                    // either throws. The error is logged, and the remaining report fields keep
                    // their earlier values.
                    var serviceReportTypes = from se in thisOutput.Descendants("ServRprt").
                                                 Where(se => se.Element("IssueDate") != null && se.Element("ServType") != null && se.Element("MsgDescr") != null && se.Element("MsgDescr") != null && se.Element("ServProvId") != null)
                                             select new
                                             {
                                                 servType = (string)se.Element("ServType").Attribute("V") ?? "",
                                                 issueDate = (string)se.Element("IssueDate").Attribute("V") ?? "",
                                                 apprDate = (string)se.Element("ApprDate").Attribute("V") ?? "",
                                                 status = (string)se.Element("Status").Attribute("V") ?? "",
                                                 msgDescr = (string)se.Element("MsgDescr").Attribute("V") ?? "",
                                                 serviceProvider = (string)se.Element("ServProvId").Attribute("V") ?? ""
                                             };

                    foreach (var i in serviceReportTypes)
                    {
                        _remInfo.ServRprt_ApprDate = DateTime.Parse(i.apprDate);
                        _remInfo.ServRprt_IssueDate = DateTime.Parse(i.issueDate);
                        _remInfo.ServRprt_MsgDescr = i.msgDescr;
                        _remInfo.ServRprt_ServProvId = i.serviceProvider;
                        _remInfo.ServRprt_ServType = i.servType;
                        _remInfo.ServRprt_Status = i.status;
                    }
                }
                catch (Exception ex)
                {
                    logger.Error("GetRemittanceInfoFromXml", ex);
                }
                // Attachments are parsed from the document already loaded. HasAttachments is set
                // to true when at least one is found and is not reset to false here.
                _remInfo.ListOfAttachements = GetAttachmentsFromKITHXml(thisOutput);
                if (_remInfo.ListOfAttachements.Count > 0)
                    _remInfo.HasAttachments = true;
                // GetDiagnosisFromKITHXml converts the stored message again instead of reusing the
                // document loaded above.
                _remInfo.Diagnosis = GetDiagnosisFromKITHXml();

            }
            catch (Exception ex)
            {
                throw new Exception("Något gick fel vid inläsning av xml. " + ex.Message);
            }
            return _remInfo;
        }

        private string AttributeHelperMethod(XElement element, string attributeName)
        {
            // Returns null when either the element or its attribute is missing, so callers can
            // apply ?? defaults without checking for null first.
            XAttribute attribute = null;
            if (element != null)
            {
                attribute = element.Attribute(attributeName);
            }

            return attribute != null ? attribute.Value : null;
        }
        #endregion


        public string ToKiInternalXml(MessageHeaderInfo header)
        {
            Sex enumSex;
            int sex;
            // PatientSex must be integer text from 0 to 2. For example "1" becomes (Sex)1, while
            // "9" or "F" throws InvalidDataException. ToKITHXml and ToInternalXml rewrite "0" to
            // "9" on RemittanceInfo, so calling either of them first makes this method throw for
            // that patient.
            if (int.TryParse(RemittanceInfo.PatientSex, out sex))
            {
                if (sex < 0 || sex > 2)
                {
                    throw new System.IO.InvalidDataException("The value passed to sex is not valid. Valid values are 0,1,2");
                }
                enumSex = (Sex) sex;
            }
            else
            {
                throw new System.IO.InvalidDataException("The value passed to the RemittanceInfo.PatientSex property must be a parsable int in the range 0-2");
            }


            // The patient's ActorID is the base message's Customer_ID. The other fields come from
            // RemittanceInfo.
            var patient = new RemittancePatient
                              {
                                  Address = RemittanceInfo.PatientAddress1,
                                  City = RemittanceInfo.PatientCity,
                                  PatientID = RemittanceInfo.PatientSSN,
                                  PatientName = RemittanceInfo.PatientName,
                                  Phone1 = RemittanceInfo.PatientPhone,
                                  Phone2 = RemittanceInfo.PatientPhone2,
                                  PostalAddress = RemittanceInfo.PatientPostcode,
                                  PatientSex = enumSex,
                                  ActorID = Customer_ID
                              };


            // The sender ids come from the base message fields, and the treater name comes from
            // SenderName. The rest is taken from RemittanceInfo.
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



            // A service sender gets blank institution fields and carries the service name, the
            // service HER id and the department HER id instead.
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

            // Creates a new KiRemittance and replaces any earlier one. The ID is MessageGUID,
            // RemittanceInfo.WhishedTreatment maps to PreferredTreatment, Family to
            // OtherInformation, and FindingsDesc to Findings.
            _kiRemittance = new KiRemittance
                                {
                                    CreatedDate = RemittanceInfo.ServReq_IssueDate,
                                    ID = MessageGUID,
                                    Cave = RemittanceInfo.Cave,
                                    PreferredTreatment = RemittanceInfo.WhishedTreatment,
                                    CurrentProblem = RemittanceInfo.CurrentProblem,
                                    Findings = RemittanceInfo.FindingsDesc,
                                    Priority = RemittanceInfo.Priority,
                                    Patient = patient,
                                    Sender = sender,
                                    PreviousDisease = RemittanceInfo.EarlierDiseases,
                                    RemittanceStatus = RemittanceStatus,
                                    RemittanceType = RemittanceInfo.ServReq_MsgDescr,
                                    OtherInformation = RemittanceInfo.Family,
                                    Medications = RemittanceInfo.Pharmaceuticals,
                                    TreatmentFee = RemittanceInfo.TreatmentFee,
                                    ServType = RemittanceInfo.ServReq_ServType
                                };

            // Each original recipient is assigned to KiRemittance.Reciever in turn, so with
            // several recipients the last one is kept.
            foreach (var messageRecipients in header.MessageOriginalRecipients)
            {
                int recieverID = -1;
                int deptActorId = 0;
                // TryParse writes 0 when parsing fails, so the -1 start value is replaced. An
                // unparsable PersonId gives RecievingTreaterID 0, and an unparsable department id
                // gives 0.
                Int32.TryParse(messageRecipients.PersonId, out recieverID);
                Int32.TryParse(messageRecipients.DepartmentActorId, out deptActorId);
                var Reciever = new Reciever
                                   {
                                       OrganisationID = messageRecipients.InstActorId,
                                       RecievingTreaterID = recieverID,
                                       DepartmentName = messageRecipients.DepartmentName,
                                       DepartmentID = deptActorId
                                   };
                if (messageRecipients.IsService)
                {
                    Reciever.IsService = true;
                    Reciever.OrganisationName = "";
                    Reciever.OrganisationNumber = "";
                    Reciever.ServiceName = messageRecipients.ServiceName;
                    Reciever.ServiceHerIdNumber = messageRecipients.ServiceHerIdNumber;
                    Reciever.DepartmentHerId = messageRecipients.DepartmentId;
                    // When no department actor id was parsed, the department id is looked up by
                    // the service HER id through GetTbaDepartmentID. That lookup returns 0 when
                    // nothing is found.
                    if (deptActorId == 0)
                    {
                        Reciever.DepartmentID = GetTbaDepartmentID(Reciever.ServiceHerIdNumber);
                    }

                }
                else
                {
                    Reciever.IsService = false;
                    Reciever.RecievingTreater = messageRecipients.PersonName;
                    Reciever.RecievingTreaterTitle = messageRecipients.PersonTitle;
                    Reciever.RecievingTreaterEmployeeNumber = messageRecipients.EmployeeNumber;
                    Reciever.OrganisationName = messageRecipients.InstName;
                    Reciever.OrganisationNumber = messageRecipients.InstOrgNo;
                    Reciever.DepartmentNumber = messageRecipients.DepartmentOrgNo;
                }

                KiRemittance.Reciever = Reciever;
            }

            // Copy recipients use the same mapping as the original recipients, but each one is
            // appended to CopyRecievers instead of replacing the previous one.
            foreach (var messageRecipients in header.MessageCopyRecipients)
            {
                int recieverID = -1;
                int deptActorId = 0;
                Int32.TryParse(messageRecipients.PersonId, out recieverID);
                Int32.TryParse(messageRecipients.DepartmentActorId, out deptActorId);
                var reciever = new Reciever
                                   {
                                       OrganisationID = messageRecipients.InstActorId,
                                       RecievingTreaterID = recieverID,
                                       DepartmentName = messageRecipients.DepartmentName,
                                       DepartmentID = deptActorId
                                   };
                if (messageRecipients.IsService)
                {
                    reciever.IsService = true;
                    reciever.OrganisationName = "";
                    reciever.OrganisationNumber = "";
                    reciever.ServiceName = messageRecipients.ServiceName;
                    reciever.ServiceHerIdNumber = messageRecipients.ServiceHerIdNumber;
                    reciever.DepartmentHerId = messageRecipients.DepartmentId;
                    if (deptActorId == 0)
                    {
                        reciever.DepartmentID = GetTbaDepartmentID(reciever.ServiceHerIdNumber);
                    }
                }
                else
                {
                    reciever.IsService = false;
                    reciever.RecievingTreater = messageRecipients.PersonName;
                    reciever.RecievingTreaterTitle = messageRecipients.PersonTitle;
                    reciever.RecievingTreaterEmployeeNumber = messageRecipients.EmployeeNumber;
                    reciever.OrganisationName = messageRecipients.InstName;
                    reciever.OrganisationNumber = messageRecipients.InstOrgNo;
                    reciever.DepartmentNumber = messageRecipients.DepartmentOrgNo;
                }

                KiRemittance.CopyRecievers.Add(reciever);
            }

            // Diagnoses are copied as new Diagnosis objects that hold only Code and Name.
            if (RemittanceInfo.Diagnosis.Count > 0)
            {
                foreach (var diagnose in RemittanceInfo.Diagnosis)
                {
                    KiRemittance.Diagnoses.Add(new Diagnosis { Code = diagnose.Code, Name = diagnose.Name });
                }
            }

            var fileController = new FileController();

            // The header attachments are converted and assigned to Files before
            // SaveFileDataToFileTable is called with this instance. The GUID of each saved file is
            // then recorded in AttachementsIds.
            var filespath = new List<FileData>();

            foreach (var attachment in header.ListOfAttachements)
            {
                var file = attachment.ConvertToFileData();
                filespath.Add(file);
            }
            Files = filespath;

            foreach (var externalFileData in fileController.SaveFileDataToFileTable(this))
            {
                KiRemittance.AttachementsIds.Add(externalFileData.Guid);
            }

            // Serializes to a MemoryStream using UTF-8 without a byte order mark. The same
            // encoding object turns the bytes into the returned string.
            using (var remittanceMemoryStream = new System.IO.MemoryStream())
            {
                var settings = new XmlWriterSettings { ConformanceLevel = ConformanceLevel.Document, Encoding = new System.Text.UTF8Encoding(false) };
                using (XmlWriter writer = XmlWriter.Create(remittanceMemoryStream, settings))
                {
                    new XmlSerializer(KiRemittance.GetType()).Serialize(writer, KiRemittance);
                    return settings.Encoding.GetString(remittanceMemoryStream.ToArray());
                }
            }

        }

        private int GetTbaDepartmentID(string serviceHerIdNumber)
        {
            var tbaFetcher = new OPUS.DataAccess.Main.TbaFetcher();
            var collection = tbaFetcher.GetCustomersWithServiceHerId(serviceHerIdNumber);
            // Returns the Actor_Id of the first row in the first table. It returns 0 when the
            // fetcher gives null or the table has no rows, and the cell must hold a boxed Int32
            // for the cast to succeed.
            return collection != null && collection.Tables[0].Rows.Count > 0 ? (Int32)collection.Tables[0].Rows[0]["Actor_Id"] : 0;
        }

        internal static ObservableCollection<Attachements> GetAttachmentsFromKITHXml(XDocument xml)
        {
            // Only RefDoc elements with IssueDate, MsgType and Content are used. MimeType,
            // Description and the base64 payload default to empty strings.
            var attachements = from a in xml.Descendants("RefDoc").Where(a => a.Element("IssueDate") != null && a.Element("MsgType") != null && a.Element("Content") != null)
                               select new
                               {
                                   issueDate = (string)a.Element("IssueDate").Attribute("V") ?? "",
                                   msgType = (string)a.Element("MsgType").Attribute("V") ?? "",
                                   mimeType = (string)a.Element("MimeType") ?? "",
                                   description = (string)a.Element("Description") ?? "",
                                   base64Container = (string)a.Element("Content").Element("Base64Container") ?? ""
                               };

            var thisInfo = new ObservableCollection<Attachements>();
            foreach (var a in attachements)
            {
                var thisAttachement = new Attachements();
                // DateTime.Parse uses the current culture and throws on a missing or malformed
                // date. Inside GetRemittanceInfoFromKithXml that exception reaches the outer
                // rewrap.
                thisAttachement.IssueDate = DateTime.Parse(a.issueDate);
                thisAttachement.MsgType = a.msgType;
                thisAttachement.MimeType = a.mimeType;
                thisAttachement.Description = a.description;
                thisAttachement.Base64Container = a.base64Container;
                // No separate file name is read from the XML, so the description is used as the
                // file name.
                thisAttachement.FileName = a.description;
                thisInfo.Add(thisAttachement);
            }
            return thisInfo;


        }

        public void LinkFilesToJournalRow()
        {
            var fileController = new FileController();
            // Links each attachment id in the deserialized KI message to this message's Record_ID.
            // _kiRemittance must already be loaded, or this loop dereferences null.
            foreach (var fileGuid in _kiRemittance.AttachementsIds)
            {
                fileController.LinkToDentalRecord(fileGuid,this.Record_ID);
            }
        }

        /// <summary>
        /// Based on the remittance information. Serializes the data to an xml string. Uses MessageTools.
        /// </summary>
        /// <param name="header">The header.</param>
        /// <returns>The serialized message.</returns>
        public string ToKITHXml(MessageHeaderInfo header)
        {

            var msgHandler = new Henvisning11Handler();
            msgHandler.CreateHenvisning("TEST");

            // Reads _remInfo directly, so the data must already be loaded. For service types C and
            // M the request points at OriginalRemittacne_ServReq_ID, and for all other types it
            // points at ServReq_ID.
            if (_remInfo.ServReq_ServType == "C" || _remInfo.ServReq_ServType == "M")
            {
                msgHandler.AddServReqTarget(RemittanceInfo.ServReq_ServType, RemittanceInfo.ServReq_IssueDate, null, null, null, RemittanceInfo.ServReq_MsgDescr, RemittanceInfo.OriginalRemittacne_ServReq_ID);
            }
            else
            {
                msgHandler.AddServReqTarget(RemittanceInfo.ServReq_ServType, RemittanceInfo.ServReq_IssueDate, null, null, null, RemittanceInfo.ServReq_MsgDescr, RemittanceInfo.ServReq_ID);
            }

            // Changes the stored RemittanceInfo, not a copy: a sex code of "0" stays "9" after
            // this call. That affects later calls on the same instance, including ToKiInternalXml.
            if (RemittanceInfo.PatientSex == "0")
            {
                RemittanceInfo.PatientSex = "9";
            }
            msgHandler.AddPatientTarget(null, RemittanceInfo.PatientSex, null, null, RemittanceInfo.PatientName,
                                        null, RemittanceInfo.PatientSSN, RemittanceInfo.PatientNumberType);

            // Findings, earlier diseases and CAVE are each written as one InfItem with an
            // observation, and only when their text is non-empty. Each is closed with StepOut
            // before the next one starts.
            if (!string.IsNullOrEmpty(RemittanceInfo.FindingsDesc))
            {
                msgHandler.AddInfItemTarget("FUNN", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.FindingsDesc, null);
                msgHandler.StepOut();
            }
            if (!string.IsNullOrEmpty(RemittanceInfo.EarlierDiseases))
            {
                msgHandler.AddInfItemTarget("ANAM", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.EarlierDiseases, null);
                msgHandler.StepOut();
            }
            if (!string.IsNullOrEmpty(RemittanceInfo.Cave))
            {
                msgHandler.AddInfItemTarget("CAVE", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.Cave, null);
                msgHandler.StepOut();
            }

            if (RemittanceInfo.Pharmaceuticals != null)
            {
                for (int i = 0; i < RemittanceInfo.Pharmaceuticals.Count; i++)
                {
                    // Adds optional text after the status. A non-blank UsageArea is appended after
                    // a comma, and a discontinuation date after DateTime.MinValue is appended with
                    // a fixed label in the culture's short date format.
                    string usage = "";
                    if (!string.IsNullOrWhiteSpace(RemittanceInfo.Pharmaceuticals[i].UsageArea))
                    {
                        usage = ", " + RemittanceInfo.Pharmaceuticals[i].UsageArea;
                    }
                    if (RemittanceInfo.Pharmaceuticals[i].DiscontinuationDate != null && RemittanceInfo.Pharmaceuticals[i].DiscontinuationDate > DateTime.MinValue)
                    {
                        usage = usage + ", Seponeringsdato " + RemittanceInfo.Pharmaceuticals[i].DiscontinuationDate.Value.ToShortDateString();
                    }
                    msgHandler.AddInfItemTarget("MEDB", null, null, null);
                    // One MEDB observation is written per medication. Name "DrugA", form "tab",
                    // strength "400", unit "mg", dosage "1x3" and status "active" give "DrugA, tab
                    // 400 mg, 1x3, active", followed by any usage text.
                    msgHandler.AddObservation(RemittanceInfo.Pharmaceuticals[i].Name + ", " +
                                                RemittanceInfo.Pharmaceuticals[i].Form + " " +
                                                RemittanceInfo.Pharmaceuticals[i].Strenght + " " +
                                                RemittanceInfo.Pharmaceuticals[i].Unit + ", " +
                                                RemittanceInfo.Pharmaceuticals[i].Dosage + ", " +
                                                RemittanceInfo.Pharmaceuticals[i].Status + usage 
                                                ,null);

                    msgHandler.StepOut();
                }
            }
            // Reading PharmaceuticalsASMedb parses the stored message again and throws for message
            // types other than the two remittance types. Any MEDB text found is written as one
            // more MEDB item after the structured list.
            if (!string.IsNullOrWhiteSpace(PharmaceuticalsASMedb))
            {
                msgHandler.AddInfItemTarget("MEDB", null, null, null);
                msgHandler.AddObservation(PharmaceuticalsASMedb, null);
                msgHandler.StepOut();
            }

            // The HPR type code is sent only when a FastLege HPR id exists. Otherwise both the id
            // and the type are null, but the PatRelHCP block is still written.
            string typeId = "HPR",
                   id = RemittanceInfo.FastLegeHPR;

            if (string.IsNullOrEmpty(RemittanceInfo.FastLegeHPR))
            {
                id = null;
                typeId = null;
            }
            msgHandler.AddPatRelHCPTarget("FLE", null, null);
            msgHandler.AddHCPTarget(null, null, null);
            msgHandler.AddHCProfTarget("LE", RemittanceInfo.FastLegeName, id, typeId);
            // These three StepOut calls follow the three Target calls above: PatRelHCP, HCP and
            // HCProf.
            msgHandler.StepOut();
            msgHandler.StepOut();
            msgHandler.StepOut();

            // Empty address parts become null. The last argument to AddAddress is always null.
            string postalCode = null,
                   address1 = !string.IsNullOrEmpty(RemittanceInfo.PatientAddress1) ? RemittanceInfo.PatientAddress1 : null,
                   zipCode = !string.IsNullOrEmpty(RemittanceInfo.PatientPostcode) ? RemittanceInfo.PatientPostcode : null,
                   city = !string.IsNullOrEmpty(RemittanceInfo.PatientCity) ? RemittanceInfo.PatientCity : null,
                   municipalityCode = !string.IsNullOrEmpty(RemittanceInfo.PatientMunicipalityCode) ? RemittanceInfo.PatientMunicipalityCode : null;

            msgHandler.AddAddress("H", address1, zipCode, city, municipalityCode, postalCode);
            msgHandler.TargetAddress();

            //PatientPhone
            msgHandler.AddTeleAddress("tel:" + RemittanceInfo.PatientPhone);
            // Both phone entries are written whatever their value, so an empty or null phone is
            // sent as the bare "tel:" prefix. ToInternalXml skips empty phones instead.
            msgHandler.AddTeleAddress("tel:" + RemittanceInfo.PatientPhone2);

            // These two StepOut calls follow the address target opened by TargetAddress and the
            // Patient target opened earlier.
            msgHandler.StepOut();
            msgHandler.StepOut();

            // For a service sender, the department values (which the KITH loader moved out of the
            // institution slot) are written as the Inst with type Her. Otherwise the institution
            // is written with type Enh, together with the treater's HER id.
            if (RemittanceInfo.IsService)
            {
                msgHandler.AddRequesterTarget();
                msgHandler.AddHCPTarget();
                msgHandler.AddInstTarget(RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentHerId, "Her");
            }
            else
            {
                msgHandler.AddRequesterTarget();
                msgHandler.AddHCPTarget(null, null, null);
                msgHandler.AddInstTarget(RemittanceInfo.InstName, RemittanceInfo.InstNumber, "Enh");
                msgHandler.AddHCPersonTarget(RemittanceInfo.ReferringTreaterName, RemittanceInfo.ReferringTreaterHerId, "Her");
                msgHandler.StepOut();
            }

            // Adds the Dept element: the service for service senders, or the department when a HER
            // id exists. Each Dept is closed by its own StepOut.
            if (RemittanceInfo.IsService)
            {
                msgHandler.AddDeptTarget(null, RemittanceInfo.ServiceName, RemittanceInfo.ServiceHerIdNumber, "Her");
                msgHandler.StepOut();
            }
            else if (!string.IsNullOrEmpty(RemittanceInfo.DepartmentHerId))
            {
                msgHandler.AddDeptTarget(null, RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentHerId, "Her");
                msgHandler.StepOut();
            }
            // These three StepOut calls follow the Inst, HCP and Requester targets opened above.
            msgHandler.StepOut();
            msgHandler.StepOut();
            msgHandler.StepOut();


            // Every original recipient gets a ServProvider block with the same structure as the
            // requester. Service recipients use DepartmentName and DepartmentOrgNo as the
            // institution, while others use the institution and the person's HER id.
            for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
            {
                if (header.MessageOriginalRecipients[i].IsService)
                {
                    msgHandler.AddServProviderTarget();
                    msgHandler.AddHCPTarget();
                    msgHandler.AddInstTarget(header.MessageOriginalRecipients[i].DepartmentName, header.MessageOriginalRecipients[i].DepartmentOrgNo, "Her");
                }
                else
                {

                    msgHandler.AddServProviderTarget();
                    msgHandler.AddHCPTarget();
                    msgHandler.AddInstTarget(header.MessageOriginalRecipients[i].InstName, header.MessageOriginalRecipients[i].InstOrgNo, "Enh");
                    msgHandler.AddHCPersonTarget(header.MessageOriginalRecipients[i].PersonName, header.MessageOriginalRecipients[i].PersonHerId, "Her");
                    msgHandler.StepOut();
                }

                if (header.MessageOriginalRecipients[i].IsService)
                {
                    msgHandler.AddDeptTarget(null, header.MessageOriginalRecipients[i].ServiceName, header.MessageOriginalRecipients[i].ServiceHerIdNumber, "Her");
                    msgHandler.StepOut();
                }
                else if (!string.IsNullOrEmpty(header.MessageOriginalRecipients[i].DepartmentId))
                {
                    msgHandler.AddDeptTarget(null, header.MessageOriginalRecipients[i].DepartmentName, header.MessageOriginalRecipients[i].DepartmentId, "Her");
                    msgHandler.StepOut();
                }
                msgHandler.StepOut();
                msgHandler.StepOut();
                msgHandler.StepOut();
            }

            // Copy recipients follow the same structure under CopyDest with the code COP.
            // Non-service institutions are written with the type code "enh".
            if (header.MessageCopyRecipients.Count > 0)
            {
                for (int j = 0; j < header.MessageCopyRecipients.Count; j++)
                {
                    if (header.MessageCopyRecipients[j].IsService)
                    {
                        msgHandler.AddCopyDestTarget("COP");
                        msgHandler.AddHCPTarget();
                        msgHandler.AddInstTarget(header.MessageCopyRecipients[j].DepartmentName, header.MessageCopyRecipients[j].DepartmentOrgNo, "Her");
                    }
                    else
                    {
                        msgHandler.AddCopyDestTarget("COP");
                        msgHandler.AddHCPTarget();
                        msgHandler.AddInstTarget(header.MessageCopyRecipients[j].InstName, header.MessageCopyRecipients[j].InstOrgNo, "enh");
                        msgHandler.AddHCPersonTarget(header.MessageCopyRecipients[j].PersonName, header.MessageCopyRecipients[j].PersonHerId, "Her");
                        msgHandler.StepOut();
                    }

                    if (header.MessageCopyRecipients[j].IsService)
                    {
                        msgHandler.AddDeptTarget(null, header.MessageCopyRecipients[j].ServiceName, header.MessageCopyRecipients[j].ServiceHerIdNumber, "Her");
                        msgHandler.StepOut();
                    }
                    else if (!string.IsNullOrEmpty(header.MessageCopyRecipients[j].DepartmentId))
                    {
                        msgHandler.AddDeptTarget(null, header.MessageCopyRecipients[j].DepartmentName, header.MessageCopyRecipients[j].DepartmentId, "Her");
                        msgHandler.StepOut();
                    }
                    msgHandler.StepOut();
                    msgHandler.StepOut();
                    msgHandler.StepOut();
                }
            }

            foreach (Attachements attachment in header.ListOfAttachements)
            {
                // The attachment's base64 text is wrapped in a fixed Base64Container XML envelope.
                // It is then encoded as UTF-8 and passed to AddRefDocStreamTarget as a
                // MemoryStream, together with the attachment metadata.
                string base64containerString = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
                base64containerString = base64containerString + attachment.Base64Container + "</Base64Container>";

                var memStream = new System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(base64containerString));

                msgHandler.AddRefDocStreamTarget(attachment.IssueDate, attachment.MsgType, null, attachment.MimeType, attachment.FileName, null, null, memStream);
                msgHandler.StepOut();
            }

            // The Prob, Utred and Fa reason texts are always written, with null as the text when
            // the value is empty. Each is closed by its own StepOut.
            if (!string.IsNullOrEmpty(RemittanceInfo.CurrentProblem))
            {
                msgHandler.AddReasonAsTextTarget("Prob", RemittanceInfo.CurrentProblem);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Prob", null);
            }
            msgHandler.StepOut();

            if (!string.IsNullOrEmpty(RemittanceInfo.WhishedTreatment))
            {
                msgHandler.AddReasonAsTextTarget("Utred", RemittanceInfo.WhishedTreatment);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Utred", null);
            }
            msgHandler.StepOut();

            if (!string.IsNullOrEmpty(RemittanceInfo.Family))
            {
                msgHandler.AddReasonAsTextTarget("Fa", RemittanceInfo.Family);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Fa", null);
            }
            msgHandler.StepOut();


            // Only each diagnosis code is written, with the same fixed second argument for every
            // entry. Diagnosis names are not sent.
            if (RemittanceInfo.Diagnosis.Count > 0)
            {
                for (int i = 0; i < RemittanceInfo.Diagnosis.Count; i++)
                {
                    msgHandler.AddDiagnosisTarget(RemittanceInfo.Diagnosis[i].Code, "7110");
                    msgHandler.StepOut();
                }
            }

            // The ReqServ element always uses the code N and carries RemittanceInfo.Priority.
            msgHandler.AddReqServTarget("N", null, null, RemittanceInfo.Priority, null);
            msgHandler.StepOut();

            string msgDoc;
            using (var stream = msgHandler.SerializeMessage())
            {
                // The serialized stream is decoded as ISO-8859-1, not UTF-8, to produce the
                // returned string.
                var reader = new System.IO.StreamReader(stream, System.Text.Encoding.GetEncoding("ISO-8859-1"));
                msgDoc = reader.ReadToEnd();
            }

            return msgDoc;
        }
        /// <summary>
        /// To the internal XML.
        /// </summary>
        /// <param name="header">The header.</param>
        /// <returns>The serialized message.</returns>
        public string ToInternalXml(MessageHeaderInfo header)
        {
            // Builds the same message structure as ToKITHXml, but it reads through RemittanceInfo
            // and not _remInfo, so it runs without a prior load by working on an empty
            // RemittanceInfo. The requester, department and recipient entries use local ids with
            // type Lok.
            var msgHandler = new Henvisning11Handler();
            msgHandler.CreateHenvisning("TEST");
            // Unlike ToKITHXml, the request always points at ServReq_ID, even for service types C
            // and M.
            msgHandler.AddServReqTarget(RemittanceInfo.ServReq_ServType, RemittanceInfo.ServReq_IssueDate, null, null, null, RemittanceInfo.ServReq_MsgDescr, RemittanceInfo.ServReq_ID);
            // Changes the stored sex code from "0" to "9", the same side effect as in ToKITHXml.
            if (RemittanceInfo.PatientSex == "0")
            {
                RemittanceInfo.PatientSex = "9";
            }
            msgHandler.AddPatientTarget(null, RemittanceInfo.PatientSex, null, null, RemittanceInfo.PatientName,
                                        null, RemittanceInfo.PatientSSN, RemittanceInfo.PatientNumberType);
            if (!string.IsNullOrEmpty(RemittanceInfo.FindingsDesc))
            {
                msgHandler.AddInfItemTarget("FUNN", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.FindingsDesc, null);
                msgHandler.StepOut();
            }
            if (!string.IsNullOrEmpty(RemittanceInfo.EarlierDiseases))
            {
                msgHandler.AddInfItemTarget("ANAM", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.EarlierDiseases, null);
                msgHandler.StepOut();
            }
            if (!string.IsNullOrEmpty(RemittanceInfo.Cave))
            {
                msgHandler.AddInfItemTarget("CAVE", null, null, null);
                msgHandler.AddObservation(RemittanceInfo.Cave, null);
                msgHandler.StepOut();
            }

            if (RemittanceInfo.Pharmaceuticals != null)
            {
                for (int i = 0; i < RemittanceInfo.Pharmaceuticals.Count; i++)
                {
                    // The medication text follows the KITH format but adds no usage or
                    // discontinuation text. It puts four spaces after the comma before the status,
                    // so "1x3" and "active" appear as "1x3,    active".
                    msgHandler.AddInfItemTarget("MEDB", null, null, null);
                    msgHandler.AddObservation(RemittanceInfo.Pharmaceuticals[i].Name + ", " +
                                              RemittanceInfo.Pharmaceuticals[i].Form + " " +
                                              RemittanceInfo.Pharmaceuticals[i].Strenght + " " +
                                              RemittanceInfo.Pharmaceuticals[i].Unit + ", " +
                                              RemittanceInfo.Pharmaceuticals[i].Dosage + ",    " +
                                              RemittanceInfo.Pharmaceuticals[i].Status
                                              , null);

                    msgHandler.StepOut();
                }

            }
            if (!string.IsNullOrWhiteSpace(PharmaceuticalsASMedb))
            {
                msgHandler.AddInfItemTarget("MEDB", null, null, null);
                msgHandler.AddObservation(PharmaceuticalsASMedb, null);
                msgHandler.StepOut();
            }

            string typeId = "HPR", id = RemittanceInfo.FastLegeHPR;

            if (string.IsNullOrEmpty(RemittanceInfo.FastLegeHPR))
            {
                id = null;
                typeId = null;
            }
            msgHandler.AddPatRelHCPTarget("FLE", null, null);
            msgHandler.AddHCPTarget(null, null, null);
            msgHandler.AddHCProfTarget("LE", RemittanceInfo.FastLegeName, id, typeId);
            msgHandler.StepOut();
            msgHandler.StepOut();
            msgHandler.StepOut();



            // The phone values are built only when non-empty, and they get the "tel:" prefix at
            // this point.
            string postalCode = null,
                   address1 = !string.IsNullOrEmpty(RemittanceInfo.PatientAddress1) ? RemittanceInfo.PatientAddress1 : null,
                   zipCode = !string.IsNullOrEmpty(RemittanceInfo.PatientPostcode) ? RemittanceInfo.PatientPostcode : null,
                   city = !string.IsNullOrEmpty(RemittanceInfo.PatientCity) ? RemittanceInfo.PatientCity : null,
                   municipalityCode = !string.IsNullOrEmpty(RemittanceInfo.PatientMunicipalityCode) ? RemittanceInfo.PatientMunicipalityCode : null,

                   patientPhone = !string.IsNullOrEmpty(RemittanceInfo.PatientPhone) ? "tel:" + RemittanceInfo.PatientPhone : null,
                   patientPhone2 = !string.IsNullOrEmpty(RemittanceInfo.PatientPhone2) ? "tel:" + RemittanceInfo.PatientPhone2 : null;

            msgHandler.AddAddress("H", address1, zipCode, city, municipalityCode, postalCode);
            msgHandler.TargetAddress();

            // Each TeleAddress is added only when its phone exists. A patient without phones gets
            // no TeleAddress entries.
            if (!string.IsNullOrEmpty(patientPhone))
            {
                msgHandler.AddTeleAddress(patientPhone);
            }
            if (!string.IsNullOrEmpty(patientPhone2))
            {
                msgHandler.AddTeleAddress(patientPhone2);
            }

            msgHandler.StepOut();
            msgHandler.StepOut();

            if (RemittanceInfo.IsService)
            {
                msgHandler.AddRequesterTarget();
                msgHandler.AddHCPTarget();
                msgHandler.AddInstTarget(RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentHerId, "Her");
            }
            else
            {
                msgHandler.AddRequesterTarget();
                msgHandler.AddHCPTarget(null, null, null);
                msgHandler.AddInstTarget(RemittanceInfo.InstName, RemittanceInfo.InstNumber, "Enh");
                // The non-service requester person is sent with ReferringTreaterId and type Lok,
                // where ToKITHXml uses the HER id and type Her.
                msgHandler.AddHCPersonTarget(RemittanceInfo.ReferringTreaterName, RemittanceInfo.ReferringTreaterId, "Lok");
                msgHandler.StepOut();
            }

            if (RemittanceInfo.IsService)
            {
                msgHandler.AddDeptTarget(null, RemittanceInfo.ServiceName, RemittanceInfo.ServiceHerIdNumber, "Her");
                msgHandler.StepOut();
            }
            else if (!string.IsNullOrEmpty(RemittanceInfo.DepartmentHerId))
            {
                // The check uses DepartmentHerId, but the value written is DepartmentActorId with
                // type Lok. A department without a HER id therefore gets no Dept element.
                msgHandler.AddDeptTarget(null, RemittanceInfo.DepartmentName, RemittanceInfo.DepartmentActorId, "Lok");
                msgHandler.StepOut();
            }
            msgHandler.StepOut();
            msgHandler.StepOut();
            msgHandler.StepOut();

            for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
            {
                if (header.MessageOriginalRecipients[i].IsService)
                {
                    msgHandler.AddServProviderTarget();
                    msgHandler.AddHCPTarget();
                    msgHandler.AddInstTarget(header.MessageOriginalRecipients[i].DepartmentName, header.MessageOriginalRecipients[i].DepartmentOrgNo, "Her");
                }
                else
                {
                    msgHandler.AddServProviderTarget();
                    msgHandler.AddHCPTarget();
                    msgHandler.AddInstTarget(header.MessageOriginalRecipients[i].InstName, header.MessageOriginalRecipients[i].InstOrgNo, "Enh");
                    // Non-service recipients are written with their PersonId and type Lok.
                    msgHandler.AddHCPersonTarget(header.MessageOriginalRecipients[i].PersonName, header.MessageOriginalRecipients[i].PersonId, "Lok");
                    msgHandler.StepOut();
                }

                if (header.MessageOriginalRecipients[i].IsService)
                {
                    msgHandler.AddDeptTarget(null, header.MessageOriginalRecipients[i].ServiceName, header.MessageOriginalRecipients[i].ServiceHerIdNumber, "Her");
                    msgHandler.StepOut();
                }
                else if (!string.IsNullOrEmpty(header.MessageOriginalRecipients[i].DepartmentActorId))
                {
                    // The department actor id decides whether a Dept element is written, and it is
                    // sent with type Lok.
                    msgHandler.AddDeptTarget(null, header.MessageOriginalRecipients[i].DepartmentName, header.MessageOriginalRecipients[i].DepartmentActorId, "Lok");
                    msgHandler.StepOut();
                }
                msgHandler.StepOut();
                msgHandler.StepOut();
                msgHandler.StepOut();
            }


            if (header.MessageCopyRecipients.Count > 0)
            {
                for (int j = 0; j < header.MessageCopyRecipients.Count; j++)
                {
                    if (header.MessageCopyRecipients[j].IsService)
                    {
                        msgHandler.AddCopyDestTarget("COP");
                        msgHandler.AddHCPTarget();
                        msgHandler.AddInstTarget(header.MessageCopyRecipients[j].DepartmentName, header.MessageCopyRecipients[j].DepartmentOrgNo, "Her");
                    }
                    else
                    {
                        msgHandler.AddCopyDestTarget("COP");
                        msgHandler.AddHCPTarget();
                        msgHandler.AddInstTarget(header.MessageCopyRecipients[j].InstName, header.MessageCopyRecipients[j].InstOrgNo, "enh");
                        // Copy recipients use PersonId with type Lok, where ToKITHXml uses the
                        // person's HER id.
                        msgHandler.AddHCPersonTarget(header.MessageCopyRecipients[j].PersonName, header.MessageCopyRecipients[j].PersonId, "Lok");
                        msgHandler.StepOut();
                    }

                    if (header.MessageCopyRecipients[j].IsService)
                    {
                        msgHandler.AddDeptTarget(null, header.MessageCopyRecipients[j].ServiceName, header.MessageCopyRecipients[j].ServiceHerIdNumber, "Her");
                        msgHandler.StepOut();
                    }
                    else if (!string.IsNullOrEmpty(header.MessageCopyRecipients[j].DepartmentActorId))
                    {
                        // Mirrors the original-recipient branch: a copy recipient's department
                        // actor id is sent with type Lok.
                        msgHandler.AddDeptTarget(null, header.MessageCopyRecipients[j].DepartmentName, header.MessageCopyRecipients[j].DepartmentActorId, "Lok");
                        msgHandler.StepOut();
                    }
                    msgHandler.StepOut();
                    msgHandler.StepOut();
                    msgHandler.StepOut();
                }
            }

            foreach (Attachements attachment in header.ListOfAttachements)
            {
                // Attachments are wrapped and streamed exactly as in ToKITHXml.
                string base64containerString = "<?xml version=\"1.0\" encoding=\"utf-8\"?><Base64Container xsi:schemaLocation=\"http://www.kith.no/xmlstds/base64container kith-base64.xsd\" xmlns=\"http://www.kith.no/xmlstds/base64container\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\">";
                base64containerString = base64containerString + attachment.Base64Container + "</Base64Container>";

                var memStream = new System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(base64containerString));

                msgHandler.AddRefDocStreamTarget(attachment.IssueDate, attachment.MsgType, null, attachment.MimeType, attachment.FileName, null, null, memStream);
                msgHandler.StepOut();
            }


            // The reason texts follow the same rule as in ToKITHXml: each heading is written, with
            // null text when the value is empty.
            if (!string.IsNullOrEmpty(RemittanceInfo.CurrentProblem))
            {
                msgHandler.AddReasonAsTextTarget("Prob", RemittanceInfo.CurrentProblem);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Prob", null);
            }
            msgHandler.StepOut();

            if (!string.IsNullOrEmpty(RemittanceInfo.WhishedTreatment))
            {
                msgHandler.AddReasonAsTextTarget("Utred", RemittanceInfo.WhishedTreatment);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Utred", null);
            }
            msgHandler.StepOut();

            if (!string.IsNullOrEmpty(RemittanceInfo.Family))
            {
                msgHandler.AddReasonAsTextTarget("Fa", RemittanceInfo.Family);
            }
            else
            {
                msgHandler.AddReasonAsTextTarget("Fa", null);
            }
            msgHandler.StepOut();

            // Diagnosis codes are written with the same fixed second argument as in ToKITHXml.
            if (RemittanceInfo.Diagnosis.Count > 0)
            {
                for (int i = 0; i < RemittanceInfo.Diagnosis.Count; i++)
                {
                    msgHandler.AddDiagnosisTarget(RemittanceInfo.Diagnosis[i].Code, "7110");
                    msgHandler.StepOut();
                }
            }

            // The closing ReqServ always uses the code N and the current priority.
            msgHandler.AddReqServTarget("N", null, null, RemittanceInfo.Priority, null);
            msgHandler.StepOut();

            string msgDoc;
            using (var stream = msgHandler.SerializeMessage())
            {
                // As in ToKITHXml, the handler's output stream is read as ISO-8859-1 text.
                var reader = new System.IO.StreamReader(stream, System.Text.Encoding.GetEncoding("ISO-8859-1"));
                msgDoc = reader.ReadToEnd();
            }

            return msgDoc;
        }
    }
}
