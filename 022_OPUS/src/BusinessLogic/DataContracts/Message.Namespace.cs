// For the message service's TargetSystemController: the kind of the message carried in MessageBase64, by
// ExternalMessage.GetMessageTypeFromXml. The other version's detection (Message.MessageType.Competing.cs, through
// 037's MessageSerializer) competes with it and stays out.
namespace OPUS.BusinessLogic.DataContracts
{
    using System;
    using System.Text;
    using OPUS.BusinessLogic.Entities;
    using OPUS.BusinessLogic.Enums;

    public partial class Message
    {
        /// <summary>
        /// Get the message type for this message; XmlMessage is decoded from MessageBase64 when it is not set.
        /// </summary>
        public ExternalMessageTypesEnum GetMessageType()
        {
            if (this.XmlMessage == null)
            {
                this.XmlMessage = Encoding.UTF8.GetString(Convert.FromBase64String(this.MessageBase64));
            }
            return ExternalMessage.GetMessageTypeFromXml(this.XmlMessage);
        }
    }
}
