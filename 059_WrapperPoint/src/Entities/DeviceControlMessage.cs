/*
 * Builds a frame as space-separated hex: "02 " (STX), the hex of MessageID, Control and Data, "03
 * " (ETX), then a two-digit uppercase XOR checksum. STX goes straight into message, outside
 * messageContent, so the checksum covers only the fields and ETX.
 */
using System.Linq;
using System.Text;
using WrapperPoint.Helpers;

namespace WrapperPoint.Entities
{
    public class DeviceControlMessage
    {
        public string MessageID { get; set; }
        public string Control { get; set; }
        public string Data { get; set; }

        public override string ToString()
        {
            StringBuilder message = new StringBuilder(64);
            StringBuilder messageContent = new StringBuilder();

            message.Append("02 "); //STX
            // Each property must be set, since a null one throws inside ConvertToHex.
            messageContent.Append(Converters.ConvertToHex(MessageID));
            messageContent.Append(Converters.ConvertToHex(Control));
            messageContent.Append(Converters.ConvertToHex(Data));
            messageContent.Append("03 "); //ETX

            message.Append(messageContent.ToString());
            message.Append(Calculations.CalculateChecksum(messageContent.ToString()));
            return message.ToString();
        }
    }
}
