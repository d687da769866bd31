/*
 * Reads and writes an older text-only format made of the password, then ';', then the message
 * text, using Encoding.Default in both directions.
 */
using System;
using System.Text;

namespace Rallavik.DentalInfoIntegration
{
    public class LegacyPacketSerializer : IDentalInfoMessageSerializer
    {
        public DentalInfoMessage Deserialize(byte[] data)
        {
            return Deserialize(data, data.Length);
        }

        public DentalInfoMessage Deserialize(byte[] data, int dataLength)
        {
            if (data == null)
            {
                throw new ArgumentNullException("data");
            }

            var messageContent = Encoding.Default.GetString(data, 0, dataLength);

            // Only the first ';' splits, so "pw;a;b" gives password "pw" and text "a;b"; with no
            // ';', IndexOf returns -1 and Substring throws.
            var passwordDelimiter = messageContent.IndexOf(';');
            var password = messageContent.Substring(0, passwordDelimiter);

            return new DentalInfoTextMessage(messageContent.Substring(passwordDelimiter + 1, messageContent.Length - passwordDelimiter - 1), password);
        }

        public byte[] Serialize(DentalInfoMessage message)
        {
            // Other message types have no place for their extra arguments in this two-part format.
            if (message.MessageType != DentalInfoMessage.MessageTypeEnum.Text)
            {
                throw new NotSupportedException("The old format only uses text messages");
            }

            var messageContent = message.Password + ";" + message.Data;
            return Encoding.Default.GetBytes(messageContent);
        }
    }
}
