using System.Text;
using WrapperPoint.Entities;
using WrapperPoint.Helpers;
using Xunit;

namespace PayTerminals.Tests
{
    /// <summary>
    /// The Point terminal's serial frames (STX, message, ETX, XOR checksum) as WrapperPoint builds and reads
    /// them: a purchase and a reversal request as the wrapper fills them, read back by a terminal stand-in,
    /// and a terminal's status and result frames read by the wrapper's message classes.
    /// (WrapperPoint.cs itself waits for OPUS.Global; these go through the message classes it sends with.)
    /// </summary>
    public class PointProtocolTests
    {
        /// <summary>Terminal side: checks STX/ETX and the XOR over message+ETX, returns the message text.</summary>
        private static string TerminalReads(byte[] frame)
        {
            Assert.Equal(0x02, frame[0]);
            Assert.Equal(0x03, frame[frame.Length - 2]);
            byte xor = 0;
            for (int i = 1; i < frame.Length - 1; i++) xor ^= frame[i];
            Assert.Equal(xor, frame[frame.Length - 1]);
            return Encoding.ASCII.GetString(frame, 1, frame.Length - 3);
        }

        private static TransactionRequestExMessage Request(string type, string amount, string authorizationCode)
        {
            // The fields as WrapperPoint.Purchase / Reversal fill them.
            return new TransactionRequestExMessage
            {
                AmountCashback = "0", AmountTransaction = amount, AuthorizationCode = authorizationCode,
                BonusHandled = "0", CommissionHandled = "0", ECRNumber = "0", ForceAuthorization = "0",
                LimitedAmount = "0", LookForDOB = "0", ManualCardnumber = "0", RFU = "0", SerialNo = "0",
                Timestamp = "0", TransactionID = "0", TransactionType = type, Currency = "978"
            };
        }

        [Fact]
        public void Purchase_and_reversal_requests_reach_the_terminal_as_checked_Y_frames()
        {
            string purchase = TerminalReads(Converters.ConvertHexStringToByteArray(Request("0", "1234", "0000000").ToString()));
            Assert.Equal("Y", purchase.Substring(0, 1));
            Assert.Equal("0", purchase.Substring(1, 1));
            Assert.Equal("000000001234", purchase.Substring(2, 12));
            Assert.Equal("0000000", purchase.Substring(34, 7));
            Assert.Equal("978", purchase.Substring(67, 3));

            string reversal = TerminalReads(Converters.ConvertHexStringToByteArray(Request("2", "1234", "0").ToString()));
            Assert.Equal("2", reversal.Substring(1, 1));
            Assert.Equal("000000001234", reversal.Substring(2, 12));
        }

        [Fact]
        public void A_manual_authorization_code_ends_with_the_field_separator()
        {
            // A code other than the seven-zero placeholder has its last '0' sent as FS (0x1c).
            string resent = TerminalReads(Converters.ConvertHexStringToByteArray(Request("0", "1234", "1234000").ToString()));
            Assert.Equal("123400\x1c", resent.Substring(34, 7));
        }

        [Fact]
        public void Status_and_result_frames_from_the_terminal_are_read_field_by_field()
        {
            var status = new TransactionStatusMessage("2" + "3" + "1003" + new string(' ', 20) + "ABCD" + "00");
            Assert.Equal("3", status.TransactionPhase);
            Assert.Equal("1003", status.ResultCode);
            Assert.Equal("ABCD", status.ExtraInfo2);

            string result = "4" + "0" + "1" + "2" + "3" + "07" + "4321XXXXXXXXXXX1234" + new string('A', 32) + new string('T', 16)
                + new string('V', 10) + "SSSS" + "00042" + "FILING000001" + "260101120000" + "0001234" + "978" + "00000" + "123" + "4" + "1" + "0";
            var res = new TransactionResultMessage(result);
            Assert.Equal("4", res.MessageID);
            Assert.Equal("4321XXXXXXXXXXX1234", res.CardNumber);
            Assert.Equal("00042", res.TransactionID);
            Assert.Equal("0001234", res.Amount);
            Assert.Equal("978", res.Currency);
            Assert.Null(res.PayersReceiptText);
        }
    }
}
