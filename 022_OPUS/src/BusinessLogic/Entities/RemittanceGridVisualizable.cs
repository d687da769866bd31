/*
 * Flattens a remittance, a remittance response or a dialogue into one row shape for a message
 * grid, and turns its enum fields into display text. Each constructor copies the fields its source
 * type offers, and fields a source lacks keep their defaults: the remittance constructor never
 * sets RemittanceResponseStatus, and the response constructor never sets RemittanceStatus. The
 * text properties read those fields on every access and map each enum value to a resource text, to
 * a fixed literal, or to an empty string when the value has no case. StatusStringRepresentation
 * ties this together by using MessageType to choose which status field it reads.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Only the constructors fill a row, but every property also has a public setter. A value
    /// changed after construction is picked up by the text properties the next time they are read,
    /// since none of them caches its result.
    /// </summary>
    public class RemittanceGridVisualizable:IRemittanceGridVisualizable
    {
        public Guid MessageGUID { get; set; }

        public bool IsPatientIdentificationOK { get; set; }

        public bool HasAttachment { get; set; }

        public string PatientIdentificationDescription { get; set; }

        public DateTime MessageDate { get; set; }

        public ExternalMessageTypesEnum MessageType { get; set; }

        public string PatientName { get; set; }

        public string ReceiverServiceName { get; set; }
        public string ReceiverName { get; set; }
        
        public string ReceiverEmployeeNo { get; set; }

        public string SenderServiceName { get; set; }

        public string SenderName { get; set; }

        public bool IsSenderInfoOK { get; set; }

        public bool IsReceiverInfoOK { get; set; }

        public string SenderInformationDescription { get; set; }

        public string ReceiverInformationDescription { get; set; }

        public string CopyReceiverInformationDescription { get; set; }

        public MessageStatusEnum MessageStatus { get; set; }

        public MessageDirectionEnum MessageDirection { get; set; }

        public RemittanceStatusEnum RemittanceStatus { get; set; }

        public RemittanceResponseStatusEnum RemittanceResponseStatus { get; set; }

        /// <summary>
        /// None of the constructors here assigns this, not even the one taking a Dialogue. It keeps
        /// the enum's default until a caller sets it, and that default is what
        /// StatusStringRepresentation reads for dialogue types.
        /// </summary>
        public DialogueStatusEnum DialogueStatus { get; set; }

        public RemittanceRecordTransferredEnum RemittanceRecordTransferred { get; set; }
        public DateTime RemittanceDeadline { get; set; }

        public int ResponseCount { get; set; }

        /// <summary>
        /// Nullable, unlike RemittanceDeadline. A row built from a dialogue leaves this null while
        /// RemittanceDeadline stays at DateTime.MinValue.
        /// </summary>
        public DateTime? BookedForTreatment { get; set; }

        public string ServReq { get; set; }

        public MessageRoutingTypeEnum MessageRoutingType { get; set; }

        public Guid? RefToParentGUID { get; set; }

        public Guid? RefToConversationGUID { get; set; }

        /// <summary>
        /// Filled only by the response constructor; rows built from a remittance or a dialogue
        /// leave it false.
        /// </summary>
        public bool CCOlny { get; set; }

        /// <summary>
        /// Copied by all three constructors and read by MessageAssociationStringRepresentation.
        /// </summary>
        public MessageAssociationsEnum isCC { get; set; }

        public string ErrorMessage { get; set; }

        public string AssignedProvider { get; set; }

        public bool IsAssignedProviderOK { get; set; }

        public bool IsService { get; set; }

        /// <summary>
        /// Copies the remittance's fields one to one, except for three derived values. PatientName
        /// passes through AddressProtection.GetPatientName, and HasAttachment and IsService come
        /// from rem.RemittanceInfo, which is dereferenced here. The remittance's status goes into
        /// RemittanceStatus, and RemittanceResponseStatus is left at its default.
        /// </summary>
        public RemittanceGridVisualizable(Remittance rem)
        {
            this.BookedForTreatment = rem.BookedForTreatment;
            this.IsPatientIdentificationOK = rem.IsPatientIdentificationOK;
            this.IsSenderInfoOK = rem.IsSenderInfoOK;
            this.IsReceiverInfoOK = rem.IsRecieverInfoOK;
            this.SenderInformationDescription = rem.SenderInformationDescriotion;
            this.ReceiverServiceName = rem.ReceiverServiceName;
            this.ReceiverName = rem.ReceiverName;
            this.ReceiverEmployeeNo = rem.ReceiverEmployeeNo;
            this.ReceiverInformationDescription = rem.RecieverInformationDescription;
            this.CopyReceiverInformationDescription = rem.CopyRecieverInformationDescription;
            this.MessageDate = rem.MessageDate;
            this.MessageDirection = rem.MessageDirection;
            this.MessageGUID = rem.MessageGUID;
            this.MessageRoutingType = rem.MessageRoutingType;
            this.MessageStatus = rem.MessageStatus;
            this.MessageType = rem.MessageType;
            this.PatientIdentificationDescription = rem.PatientIdentificationDescription;
            // The grid shows what GetPatientName returns for the name and the remittance's
            // AddressProtection value; the source's own PatientName is not stored on the row.
            this.PatientName = AddressProtection.GetPatientName(rem.PatientName, rem.AddressProtection);
            this.RefToParentGUID = rem.RefToParentGUID;
            this.RemittanceDeadline = rem.RemittanceDeadline;
            this.RemittanceStatus = rem.RemittanceStatus;
            this.ResponseCount = rem.ResponseCount;
            this.SenderServiceName = rem.SenderServiceName;
            this.SenderName = rem.SenderName;
            this.ServReq = rem.ServReq;
            this.RefToConversationGUID = rem.RefToConversationGUID;
            this.isCC = rem.isCC;
            // HasAttachments is a nullable bool, and GetValueOrDefault turns null into false. The
            // conditional then keeps false as false and turns anything else into true, so null or
            // false means no attachment and only true means one.
            this.HasAttachment = (rem.RemittanceInfo.HasAttachments.GetValueOrDefault() == false ? false : true);
            // RemittanceRecordTransferred, ErrorMessage and IsService are set by this constructor
            // only. Rows from responses and dialogues keep the enum default, null and false for
            // them.
            this.RemittanceRecordTransferred = rem.RemittanceRecordTransferred;
            this.ErrorMessage = rem.ErrorMessage;
            this.AssignedProvider = rem.AssignedProvider;
            this.IsAssignedProviderOK = rem.IsAssignedProviderOK;
            this.IsService = rem.RemittanceInfo.IsService;
        }

        /// <summary>
        /// Mirrors the remittance constructor, but the response's Status goes into
        /// RemittanceResponseStatus, which StatusStringRepresentation reads for the two response
        /// message types. CCOlny is copied only here. RemittanceStatus, ErrorMessage, IsService and
        /// RemittanceRecordTransferred are left at their defaults.
        /// </summary>
        public RemittanceGridVisualizable(RemittanceResponse res)
        {
            this.BookedForTreatment = res.BookedForTreatment;
            this.IsPatientIdentificationOK = res.IsPatientIdentificationOK;
            this.IsSenderInfoOK = res.IsSenderInfoOK;
            this.IsReceiverInfoOK = res.IsRecieverInfoOK;
            this.SenderInformationDescription = res.SenderInformationDescriotion;
            this.ReceiverInformationDescription = res.RecieverInformationDescription;
            this.CopyReceiverInformationDescription = res.CopyRecieverInformationDescription;
            this.MessageDate = res.MessageDate;
            this.MessageDirection = res.MessageDirection;
            this.MessageGUID = res.MessageGUID;
            this.MessageRoutingType = res.MessageRoutingType;
            this.MessageStatus = res.MessageStatus;
            this.MessageType = res.MessageType;
            this.PatientIdentificationDescription = res.PatientIdentificationDescription;
            this.PatientName =  AddressProtection.GetPatientName(res.PatientName, res.AddressProtection);
            this.ReceiverServiceName = res.ReceiverServiceName;
            this.ReceiverName = res.ReceiverName;
            this.RefToParentGUID = res.RefToParentGUID;
            this.RemittanceDeadline = res.RemittanceDeadline;
            this.RemittanceResponseStatus = res.Status;
            this.ResponseCount = res.ResponseCount;
            this.SenderServiceName = res.SenderServiceName;
            this.SenderName = res.SenderName;
            this.ServReq = res.ServReq;
            this.RefToConversationGUID = res.RefToConversationGUID;
            this.CCOlny = res.CCOnly;
            this.isCC = res.isCC;
            // Same reading as for a remittance: a null or false HasAttachments gives false, and
            // only true gives true.
            this.HasAttachment = (res.RemittanceInfo.HasAttachments.GetValueOrDefault() == false ? false : true);
            this.AssignedProvider = res.AssignedProvider;
            this.IsAssignedProviderOK = res.IsAssignedProviderOK;
        }

        /// <summary>
        /// Copies only the fields a dialogue shares with the other message kinds.
        /// RemittanceDeadline stays DateTime.MinValue, BookedForTreatment stays null, ResponseCount
        /// stays 0, and ServReq, the attachment flag and the assigned-provider fields keep their
        /// defaults. DialogueStatus is not assigned either.
        /// </summary>
        public RemittanceGridVisualizable(Dialogue dia)
        {
            this.IsPatientIdentificationOK = dia.IsPatientIdentificationOK;
            this.IsSenderInfoOK = dia.IsSenderInfoOK;
            this.IsReceiverInfoOK = dia.IsRecieverInfoOK;
            this.SenderInformationDescription = dia.SenderInformationDescriotion;
            this.ReceiverInformationDescription = dia.RecieverInformationDescription;
            this.MessageDate = dia.MessageDate;
            this.MessageDirection = dia.MessageDirection;
            this.MessageGUID = dia.MessageGUID;
            this.MessageRoutingType = dia.MessageRoutingType;
            this.MessageStatus = dia.MessageStatus;
            this.MessageType = dia.MessageType;
            this.PatientIdentificationDescription = dia.PatientIdentificationDescription;
            this.PatientName = dia.PatientName;
            this.ReceiverServiceName = dia.ReceiverServiceName;
            this.ReceiverName = dia.ReceiverName;
            this.RefToParentGUID = dia.RefToParentGUID;
            this.SenderServiceName = dia.SenderServiceName;
            this.SenderName = dia.SenderName;
            this.RefToConversationGUID = dia.RefToConversationGUID;
            this.isCC = dia.isCC;
        }

        /// <summary>
        /// Pairs of message types share one text: both remittance kinds show the remittance label,
        /// and both response kinds show the response label. A type without a case, such as
        /// DIALOGUE_NOTE, gives an empty string.
        /// </summary>
        public string MessageTypeStringRepresentation
        {
            get
            {
                switch (this.MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                    case ExternalMessageTypesEnum.Remittance_KI:
                        return Resources.ExternalMessageTypeEnum_REMITTANCE_KITH;
                    case ExternalMessageTypesEnum.REMITTANCE_RESPONSE:
                    case ExternalMessageTypesEnum.RemittanceResponse_KI:
                        return Resources.ExternalMessageTypeEnum_REMITTANCE_RESPONSE;
                    case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                        return Resources.ExternalMessageTypeEnum_DIALOGUE_QUESTION;
                    case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                        return Resources.ExternalMessageTypeEnum_DIALOGUE_RESPONSE;
                    case ExternalMessageTypesEnum.DIALOGUE_UPDATE:
                        return Resources.ExternalMessageTypeEnum_DIALOGUE_UPDATE;
                    case ExternalMessageTypesEnum.TIMESLOT_EXPORT:
                        return Resources.ExternalMessageTypeEnum_TIMESLOT_EXPORT;
                    case ExternalMessageTypesEnum.TIMESLOT_EXPORT_RECEIPT:
                        return Resources.ExternalMessageTypeEnum_TIMESLOT_EXPORT_RECEIPT;
                    case ExternalMessageTypesEnum.TIMEREQUEST:
                        return Resources.ExternalMessageTypeEnum_TIMEREQUEST;
                    case ExternalMessageTypesEnum.TIMEBOOKING:
                        return Resources.ExternalMessageTypeEnum_TIMEBOOKING;
                    case ExternalMessageTypesEnum.TIMEBOOKING_RESPONSE:
                        return Resources.ExternalMessageTypeEnum_TIMEBOOKING_RESPONSE;
                    case ExternalMessageTypesEnum.TIMEBOOKING_CANCELLATION:
                        return Resources.ExternalMessageTypeEnum_TIMEBOOKING_CANCELLATION;
                    default:
                        return "";
                }
            }
        }

        /// <summary>
        /// APPREC_OK, APPREC_REJECTED and SENT_WAITING_FOR_APPREC return fixed English literals
        /// rather than resource texts, so their wording stays the same whatever resource culture is
        /// in use. Any other unlisted status gives an empty string.
        /// </summary>
        public string MessageStatusStringRepresentation
        {
            get
            {
                switch (this.MessageStatus)
                {
                    case MessageStatusEnum.NONE:
                        return Resources.ExternalMessageStatusEnum_NONE;
                    case MessageStatusEnum.APPREC_OK:
                        return "Message ok by AppRec";
                    case MessageStatusEnum.APPREC_REJECTED:
                        return "Message rejected by AppRec";
                    case MessageStatusEnum.NOT_SENT:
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
        /// Only CC and ORIGINAL have a text; any other value of isCC shows as an empty cell.
        /// </summary>
        public string MessageAssociationStringRepresentation
        {
            get
            {
                switch (this.isCC)
                {
                    case (MessageAssociationsEnum.CC):
                        return Resources.MessageAssociationsEnum_CC;
                    case (MessageAssociationsEnum.ORIGINAL):
                        return Resources.MessageAssociationsEnum_ORIGINAL;
                    default:
                        return "";
                }
            }
        }

        /// <summary>
        /// Only INTERNAL and EXTERNAL have a text; any other routing type gives an empty string.
        /// </summary>
        public string MessageRoutingTypeStringRepresentation
        {
            get
            {
                switch (this.MessageRoutingType)
                {
                    case MessageRoutingTypeEnum.INTERNAL:
                        return Resources.MessageRoutingTypeEnum_INTERNAL;
                    case MessageRoutingTypeEnum.EXTERNAL:
                        return Resources.MessageRoutingTypeEnum_EXTERNAL;
                    default:
                        return "";
                }
            }
        }

        /// <summary>
        /// Uses MessageType to choose the status field: remittance types read RemittanceStatus,
        /// response types read RemittanceResponseStatus, and the four dialogue types read
        /// DialogueStatus. Every other type, and any status without a case, ends in an empty
        /// string. For example, a row built from a RemittanceResponse with MessageType
        /// REMITTANCE_RESPONSE and Status READ returns the literal at the READ case. The same row
        /// with MessageType REMITTANCE_KITH would instead read RemittanceStatus, which that
        /// constructor never set.
        /// </summary>
        public string StatusStringRepresentation
        {
            get
            {
                switch (this.MessageType)
                {
                    case ExternalMessageTypesEnum.REMITTANCE_KITH:
                    case ExternalMessageTypesEnum.Remittance_KI:
                        switch (this.RemittanceStatus)
                        {                            
                            case RemittanceStatusEnum.REQUESTED:
                                return Resources.RemittanceStatusEnum_REQUESTED;
                            case RemittanceStatusEnum.WAITING_FOR_REMITTANCE_RESPONSE:
                                return Resources.RemittanceStatusEnum_WAITING_FOR_REMITTANCE_RESPONSE;
                            case RemittanceStatusEnum.REMITTANCE_RESPONSE_RECEIVED:
                                return Resources.RemittanceStatusEnum_REMITTANCE_RESPONSE_RECEIVED;
                            case RemittanceStatusEnum.UNREAD:
                                return Resources.RemittanceStatusEnum_UNREAD;
                            case RemittanceStatusEnum.WAITING_FOR_THERAPY_PLANNING:
                                return Resources.RemittanceStatusEnum_WAITING_FOR_THERAPY_PLANNING;
                            case RemittanceStatusEnum.WAITING_FOR_PATIENT_TREATMENT:
                                return Resources.RemittanceStatusEnum_WAITING_FOR_PATIENT_TREATMENT;
                            case RemittanceStatusEnum.UNDER_TREATMENT:
                                return Resources.RemittanceStatusEnum_UNDER_TREATMENT;
                            case RemittanceStatusEnum.TREATMENT_COMPLETE:
                                return Resources.RemittanceStatusEnum_TREATMENT_COMPLETE;
                            case RemittanceStatusEnum.CANCELLED:
                                return Resources.RemittanceStatusEnum_CANCELLED;
                            case RemittanceStatusEnum.CANCELLATION:
                                return Resources.RemittanceStatusEnum_CANCELLATION;
                            case RemittanceStatusEnum.WAITING_TO_BE_CANCELLED:
                                return Resources.RemittanceStatusEnum_WAITING_TO_BE_CANCELLED;
                            // READ and CREATED_NOT_SEND share one text, so a remittance that was
                            // created but not sent is shown the same as a read one.
                            case RemittanceStatusEnum.READ:
                            case RemittanceStatusEnum.CREATED_NOT_SEND:
                                return Resources.RemittanceStatusEnum_READ;
                            case RemittanceStatusEnum.REFUSED:
                                return Resources.RemittanceStatusEnum_REFUSED;
                            case RemittanceStatusEnum.QUEUED:
                                return Resources.RemittanceStatusEnum_QUEUED;
                            case RemittanceStatusEnum.ALLOCATED:
                                return Resources.RemittanceStatusEnum_ALLOCATED;
                            default:
                                return "";
                        }
                    case ExternalMessageTypesEnum.REMITTANCE_RESPONSE:
                    case ExternalMessageTypesEnum.RemittanceResponse_KI:
                        // Only the response constructor fills this field, so a row from a
                        // Remittance reaches this branch only when its MessageType is one of the
                        // two response types.
                        switch (this.RemittanceResponseStatus)
                        {
                            // This case and MODIFICATION return fixed literals rather than
                            // resource texts, so those two stay the same in every culture.
                            case RemittanceResponseStatusEnum.READ:
                            case RemittanceResponseStatusEnum.Created: // sent by the response window
                                return "Sendt";
                            case RemittanceResponseStatusEnum.UNREAD:
                                return Resources.RemittanceResponseStatusEnum_UNREAD;
                            case RemittanceResponseStatusEnum.CANCELLED:
                            case RemittanceResponseStatusEnum.CancellationSent: // cancelled by the response window
                                return Resources.RemittanceStatusEnum_CANCELLED;
                            case RemittanceResponseStatusEnum.CANCELLATION:
                                return Resources.RemittanceStatusEnum_CANCELLATION;
                            case RemittanceResponseStatusEnum.WAITING_TO_BE_CANCELLED:
                                return Resources.RemittanceStatusEnum_WAITING_TO_BE_CANCELLED;
                            case RemittanceResponseStatusEnum.MODIFIED:
                                return Resources.RemittanceResponseStatusEnum_MODIFIED;
                            case RemittanceResponseStatusEnum.MODIFICATION:
                                return "Ändring";
                            case RemittanceResponseStatusEnum.WAITING_TO_BE_MODIFIED:
                                return Resources.RemittanceResponseStatusEnum_WAITING_FOR_MODIFICATION;
                            // An unsent response and a saved draft both show the READ text from
                            // the response-status resources, not a separate draft text.
                            case RemittanceResponseStatusEnum.CREATED_NOT_SEND:
                            case RemittanceResponseStatusEnum.CreatedStu: // the response window's saved draft
                                return Resources.RemittanceResponseStatusEnum_READ;
                            default:
                                return "";
                        }
                    case ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                    case ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                    case ExternalMessageTypesEnum.DIALOGUE_UPDATE:
                    case ExternalMessageTypesEnum.DIALOGUE_NOTE:
                        // A DialogueStatus with no case leaves this inner switch without
                        // returning. The break then leads to the final empty-string return, the
                        // same text NOT_SET returns explicitly.
                        switch (this.DialogueStatus)
                        {
                            case DialogueStatusEnum.ANSWERD:
                                return "Besvarad";
                            case DialogueStatusEnum.NOT_SET:
                                return "";
                            case DialogueStatusEnum.READ:
                                return Resources.RemittanceResponseStatusEnum_READ;
                            case DialogueStatusEnum.UNREAD:
                                return Resources.RemittanceResponseStatusEnum_UNREAD;
                        }
                        break;
                }

                // Reached by message types outside the three groups above, such as TIMEBOOKING,
                // and by dialogue statuses the inner switch does not list.
                return "";
            }
        }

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
        /// Only YES and NO have a text. Rows from a response or a dialogue keep the enum's default
        /// value here, because only the remittance constructor copies this field.
        /// </summary>
        public string RemittanceRecordTransferredStringRepresentation
        {
            get
            {
                switch (this.RemittanceRecordTransferred)
                {
                    case RemittanceRecordTransferredEnum.YES:
                        return Resources.RemittanceRecordTransferred_YES;
                    case RemittanceRecordTransferredEnum.NO:
                        return Resources.RemittanceRecordTransferred_NO;
                    default:
                        return "";
                }
            }
        }
    }
}
