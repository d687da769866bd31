/*
 * Builds the extended transaction request frame: MessageID "Y" followed by the property values in
 * a fixed order, each as lowercase hex, wrapped in STX and ETX with an XOR checksum over
 * everything after STX. Setters zero-pad values to their field widths, on the left for the amounts
 * and ECRNumber and on the right for the rest; padding never truncates, so longer input lengthens
 * the frame. Every property must be set before ToString, because an unset one is null and
 * ConvertToHex then throws. AuthorizationCode is stored unpadded and, unless it equals "0000000",
 * may have its last byte rewritten.
 */
using System;
using System.Linq;
using System.Text;
using WrapperPoint.Helpers;

namespace WrapperPoint.Entities
{
    public class TransactionRequestExMessage
    {
        /// <summary>
        /// These fields hold the padded values and stay null until their setter runs.
        /// </summary>
        private string transactionType;
        private string amountTransaction;
        private string amountCashback;
        private string transactionID;
        private string forceAuthorization;
        private string manualCardnumber;
        private string bonusHandled;
        private string authorizationCode;
        private string timestamp;
        private string serialNo;
        private string limitedAmount;
        private string commissionHandled;
        private string lookForDOB;
        private string ecrNumber;
        private string rfu;
        private string currency;


        public string MessageID { get{return "Y";} }
        public string TransactionType 
        { 
            get { return transactionType; }
            // PadLeft(1) only turns an empty string into "0"; a null value throws here, as in
            // every padded setter.
            set { transactionType = value.PadLeft(1, '0'); }
        }
        public string AmountTransaction
        {
            get { return amountTransaction; }
            // Amounts are right-aligned: "1250" becomes "000000001250".
            set { amountTransaction = value.PadLeft(12, '0'); }
        }
        public string AmountCashback
        {
            get { return amountCashback; }
            set { amountCashback = value.PadLeft(12, '0'); }
        }
        public string TransactionID 
        {
            get { return transactionID; }
            // Right padding appends zeros, so "12" becomes "12000".
            set { transactionID = value.PadRight(5, '0'); }
        }
        public string ForceAuthorization
        {
            get { return forceAuthorization; }
            set { forceAuthorization = value.PadRight(1, '0'); }
        }
        public string ManualCardnumber 
        {
            get { return manualCardnumber; }
            set{ manualCardnumber = value.PadRight(1, '0'); }
        }
        public string BonusHandled
        {
            get { return bonusHandled; }
            set { bonusHandled = value.PadRight(1, '0'); }
        }
        public string AuthorizationCode { get; set; }
        public string Timestamp
        {
            get { return timestamp; }
            set { timestamp = value.PadRight(12, '0'); }
        }
        public string SerialNo {
            get { return serialNo; }
            set { serialNo = value.PadRight(9, '0'); }
        }
        public string LimitedAmount
        {
            get { return limitedAmount; }
            set { limitedAmount = value.PadRight(1, '0'); }
        }
        public string CommissionHandled
        {
            get { return commissionHandled; }
            set { commissionHandled = value.PadRight(1, '0'); }
        }
        public string LookForDOB
        {
            get { return lookForDOB; }
            set { lookForDOB = value.PadRight(1, '0'); }
        }
        public string ECRNumber
        {
            get { return ecrNumber; }
            set { ecrNumber = value.PadLeft(2, '0'); }
        }
        public string RFU
        {
            get { return rfu; }
            set { rfu = value.PadRight(10, '0'); }
        }
        public string Currency
        {
            get { return currency; }
            set { currency = value.PadRight(3, '0'); }
        }

        public override string ToString()
        {
            StringBuilder message = new StringBuilder(80);
            StringBuilder messageContent = new StringBuilder();

            message.Append("02 "); //STX
            messageContent.Append(Converters.ConvertToHex(MessageID));
            messageContent.Append(Converters.ConvertToHex(TransactionType));
            messageContent.Append(Converters.ConvertToHex(AmountTransaction));
            messageContent.Append(Converters.ConvertToHex(AmountCashback));
            messageContent.Append(Converters.ConvertToHex(TransactionID));
            messageContent.Append(Converters.ConvertToHex(ForceAuthorization)); //Forc auth.
            messageContent.Append(Converters.ConvertToHex(ManualCardnumber));
            messageContent.Append(Converters.ConvertToHex(BonusHandled)); 
            messageContent.Append(Converters.ConvertToHex(AuthorizationCode));

            // Each character is encoded as "xx ", so Length - 3 is the start of the last code
            // written, that of AuthorizationCode's final character, and the two-character range
            // replaces it only if it is "30". Thus "1234560" ends in "1c " instead of "30 ", while
            // "1234567" is left as is. With an empty AuthorizationCode the last code belongs to
            // BonusHandled.
            if (AuthorizationCode != "0000000")
            {
                messageContent.Replace("30", "1c", messageContent.Length - 3, 2);        // ARPC
            }
            
            
            messageContent.Append(Converters.ConvertToHex(Timestamp)); 
            messageContent.Append(Converters.ConvertToHex(SerialNo));
            messageContent.Append(Converters.ConvertToHex(LimitedAmount)); //Not in USE
            messageContent.Append(Converters.ConvertToHex(CommissionHandled));
            messageContent.Append(Converters.ConvertToHex(LookForDOB));
            messageContent.Append(Converters.ConvertToHex(ECRNumber));
            // Currency precedes RFU in the frame, unlike their declaration order.
            messageContent.Append(Converters.ConvertToHex(Currency)); //Not in USE
            messageContent.Append(Converters.ConvertToHex(RFU));
            messageContent.Append("03 "); //ETX

            message.Append(messageContent.ToString());
            // The checksum is taken from the content after the rewrite, so a replaced byte is
            // counted.
            message.Append(Calculations.CalculateChecksum(messageContent.ToString()));
            return message.ToString();
        }
    }
}
