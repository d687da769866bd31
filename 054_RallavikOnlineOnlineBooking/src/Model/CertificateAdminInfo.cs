/*
 * Data contract carrying one account's certificate details (serial number, thumbprint, subject,
 * validity window) and when expiry notices were sent; the DataMember Order values fix the sequence
 * in which members are serialized.
 */
using System;
using System.Runtime.Serialization;
using System.Web;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class CertificateAdminInfo
    {
        [DataMember(Order = 0)]
        public Guid AccountID { get; set; }
        [DataMember(Order = 1)]
        public String SerialNumber { get; set; }
        [DataMember(Order = 2)]
        public String Thumbprint { get; set; }
        [DataMember(Order = 3)]
        public String Subject { get; set; }
        [DataMember(Order = 4)]
        public DateTime ExpirationDate { get; set; }
        [DataMember(Order = 5)]
        public DateTime EffectiveDate { get; set; }
        /// <summary>
        /// These three timestamps are nullable, so each can stay empty until that notice has been
        /// recorded.
        /// </summary>
        [DataMember(Order = 6)]
        public DateTime? ExpiryWarning1Sent { get; set; }
        [DataMember(Order = 7)]
        public DateTime? ExpiryWarning2Sent { get; set; }
        [DataMember(Order = 8)]
        public DateTime? ExpiredNoticeSent { get; set; }
    }
}
