/*
 * Carries a message type and a remittance GUID, which is Guid.Empty unless set.
 */
namespace OPUS.BusinessLogic.EventArg.OpenView
{
    using System;

    using OPUS.BusinessLogic.Enums;

    public class OpenCommunicationItemEventArgs : EventArgs
    {
        public ExternalMessageTypesEnum MessageType { get; set; }

        public Guid RemittanceGuid { get; set; }
    }
}
