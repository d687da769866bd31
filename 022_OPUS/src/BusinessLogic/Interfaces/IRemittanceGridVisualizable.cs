/*
 * Row shape for a grid of remittance messages. Raw values such as the type, status, direction,
 * routing and remittance states are settable. The *StringRepresentation and *Description
 * properties are get-only, so an implementation must derive the display text itself.
 * IsPatientIdentificationOK and IsSenderInfoOK each pair a flag with the description that follows
 * it.
 */
using System;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface IRemittanceGridVisualizable
    {
        Guid MessageGUID { get; set; }
        bool IsPatientIdentificationOK { get; }
        string PatientIdentificationDescription { get; }
        DateTime MessageDate { get; set; }
        ExternalMessageTypesEnum MessageType { get; set; }
        string MessageTypeStringRepresentation { get; }
        string PatientName { get; }
        string ReceiverName { get; set; }
        string SenderName { get; set; }
        bool IsSenderInfoOK { get; }
        string SenderInformationDescription { get; }
        MessageStatusEnum MessageStatus { get; set; }
        MessageDirectionEnum MessageDirection { get; set; }
        RemittanceStatusEnum RemittanceStatus { get; set; }
        RemittanceResponseStatusEnum RemittanceResponseStatus { get; set; }
        string StatusStringRepresentation { get; }
        DateTime RemittanceDeadline { get; set; }
        /// <summary>
        /// ResponseCount is a settable count kept next to RemittanceDeadline.
        /// </summary>
        int ResponseCount { get; set; }
        /// <summary>
        /// BookedForTreatment is nullable, so a row can carry no booking time.
        /// </summary>
        DateTime? BookedForTreatment { get; set; }
        string ServReq { get; }
        MessageRoutingTypeEnum MessageRoutingType { get; set; }
        string MessageRoutingTypeStringRepresentation { get; }
        /// <summary>
        /// Unlike MessageGUID, the parent and conversation references are nullable, so a message
        /// can have neither.
        /// </summary>
        Guid? RefToParentGUID { get; set; }
        Guid? RefToConversationGUID { get; set; }
        string MessageDirectionStringRepresentation { get; }
        string RemittanceRecordTransferredStringRepresentation { get; }
        RemittanceRecordTransferredEnum RemittanceRecordTransferred { get; set; }
    }
}
