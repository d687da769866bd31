/*
 * Parses a terminal's fixed-layout result text by character position into string properties, one
 * Substring per field. Field offsets are contiguous and the fixed part spans characters 0 to 137,
 * so any input shorter than 138 characters throws ArgumentOutOfRangeException. Two 366-character
 * receipt texts follow and are read only when present in full.
 */
using System;

namespace WrapperPoint.Entities
{
    /// <summary>
    /// A terminals transaction reciept message
    /// </summary>
    public class TransactionResultMessage : PointResponse
    {
        public TransactionResultMessage(string message )
        {
            // A null message throws here; characters past the ranges read are ignored.
            MessageID = message.Substring(0, 1);
            TransactionType = message.Substring(1, 1);
            PaymentMethod = message.Substring(2, 1);
            CardType = message.Substring(3, 1);
            TransactionUsage = message.Substring(4, 1);
            SettlementID = message.Substring(5, 2);
            CardNumber = message.Substring(7, 19);
            AID = message.Substring(26, 32);
            TC = message.Substring(58, 16);
            TVR = message.Substring(74, 10);
            TSI = message.Substring(84, 4);
            TransactionID = message.Substring(88, 5);
            FilingCode = message.Substring(93, 12);
            DateAndTimeOfTransaction = message.Substring(105, 12);
            Amount = message.Substring(117, 7);
            Currency = message.Substring(124, 3);
            ReaderSerialNumber = message.Substring(127, 9);
            PrintPayeeReceipt = message.Substring(136, 1);
            Flags = message.Substring(137, 1);
            // 504 is 138 plus 366: a 600-character input fills PayersReceiptText only and leaves
            // PayeesReceiptText null, while 870 characters are needed for both.
            if (message.Length >= 504)
            {
                PayersReceiptText = message.Substring(138, 366);
            }
            if (message.Length >= 870)
            {
                PayeesReceiptText = message.Substring(504, 366);
            }
        }
        /// <summary>
        /// Values stay raw substrings, with no trimming or number parsing.
        /// </summary>
        public string TransactionType { get; set; }
        public string PaymentMethod { get; set; }
        public string CardType { get; set; }
        public string TransactionUsage { get; set; }
        public string SettlementID { get; set; }
        public string CardNumber { get; set; }
        public string AID { get; set; }
        public string TC { get; set; }
        public string TVR { get; set; }
        public string TSI { get; set; }
        public string TransactionID { get; set; }
        public string FilingCode { get; set; }
        public string DateAndTimeOfTransaction { get; set; }
        public string Amount { get; set; }
        public string ReaderSerialNumber { get; set; }
        public string Currency { get; set; }
        public string PrintPayeeReceipt { get; set; }
        public string Flags { get; set; }
        public string PayersReceiptText { get; set; }
        public string PayeesReceiptText { get; set; }
    }
}
