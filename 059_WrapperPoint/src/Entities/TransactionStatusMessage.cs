/*
 * Parses a fixed 32-character status text into phase, result code, two extra-info fields and RFU,
 * and maps a phase code to a resource string. Offsets run contiguously from 0 to 31, so input
 * shorter than 32 characters throws ArgumentOutOfRangeException and anything after position 31 is
 * ignored.
 */
namespace WrapperPoint.Entities
{
    /// <summary>
    /// Point transaction flow state message
    /// </summary>
    public class TransactionStatusMessage : PointResponse
    {
        public TransactionStatusMessage(string message)
        {
            // Each field stays a raw substring; ResultCode is not parsed as a number.
            MessageID = message.Substring(0, 1);
            TransactionPhase = message.Substring(1, 1);
            ResultCode = message.Substring(2, 4);
            ExtraInfo = message.Substring(6, 20);
            ExtraInfo2 = message.Substring(26, 4);
            RFU = message.Substring(30, 2);
        }
        public string TransactionPhase { get; set; }
        public string ResultCode { get; set; }
        public string ExtraInfo { get; set; }
        public string ExtraInfo2 { get; set; }
        public string RFU { get; set; }

        /// <summary>
        /// Reads its argument, not the TransactionPhase property; matching is exact and
        /// case-sensitive, so "a" does not select the "A" text.
        /// </summary>
        internal string GetTransactionPhaseMessage(string phase)
        {
            switch (phase)
            { 
                case "0":
                    return Properties.Resources.TransactionPhaseMessage_0;
                case "1":
                    return Properties.Resources.TransactionPhaseMessage_1;
                case "2":
                    return Properties.Resources.TransactionPhaseMessage_2;
                case "3":
                    return Properties.Resources.TransactionPhaseMessage_3;
                case "4":
                    return Properties.Resources.TransactionPhaseMessage_4;
                case "5":
                    return Properties.Resources.TransactionPhaseMessage_5;
                case "6":
                    return Properties.Resources.TransactionPhaseMessage_6;
                case "7":
                    return Properties.Resources.TransactionPhaseMessage_7;
                case "8":
                    return Properties.Resources.TransactionPhaseMessage_8;
                case "A":
                    return Properties.Resources.TransactionPhaseMessage_A;
                case "B":
                    return Properties.Resources.TransactionPhaseMessage_B;
                case "C":
                    return Properties.Resources.TransactionPhaseMessage_C;
                case "Q":
                    return Properties.Resources.TransactionPhaseMessage_Q;
                case "R":
                    return Properties.Resources.TransactionPhaseMessage_R;
                // Codes with no case, such as "9", "D" or null, return an empty string instead of
                // throwing.
                default:
                    return "";
            }
            
        
        }
    }
}
