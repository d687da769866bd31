/*
 * Builds a fixed frame: STX, the hex of the characters "72", ETX and an XOR checksum over the
 * content after STX. The content is "37 32 03 ", so every call returns "02 37 32 03 06".
 */
using System.Linq;
using System.Text;
using WrapperPoint.Helpers;

namespace WrapperPoint.Entities
{
    public class TransactionAbortMessage
    {
        public override string ToString()
        {
            StringBuilder message = new StringBuilder(64);
            StringBuilder messageContent = new StringBuilder();

            message.Append("02 "); //STX
            messageContent.Append(Converters.ConvertToHex("72"));
            messageContent.Append("03 "); //ETX

            message.Append(messageContent.ToString());
            message.Append(Calculations.CalculateChecksum(messageContent.ToString()));
            return message.ToString();
        }
    }
}
