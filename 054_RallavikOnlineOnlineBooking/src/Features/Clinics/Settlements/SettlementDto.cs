/*
 * Settlement data returned by the register and view calls: id, clinic id as a string, processing
 * flag and status, an optional description, and received and processed times.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Features.Clinics.Settlements
{
    [DataContract]
    public class SettlementDto
    {
        [DataMember(Order = 1)]
        public int Id { get; set; }
        [DataMember(Order = 2)]
        public string ClinicId { get; set; }
        [DataMember(Order = 3)]
        public bool IsProcessed { get; set; }
        /// <summary>
        /// Json.NET writes Status as its enum name rather than its number.
        /// </summary>
        [DataMember(Order = 4)]
        [JsonConverter(typeof(StringEnumConverter))]
        public SettlementStatus Status { get; set; }
        [DataMember(Order = 5, EmitDefaultValue = false)]
        public string StatusDescription { get; set; }
        [DataMember(Order = 6)]
        public DateTime ReceivedOn { get; set; }
        /// <summary>
        /// Shares Order 6 with ReceivedOn, and data-contract serialization orders equal-order
        /// members alphabetically, so ProcessedOn is written first. It is omitted when null.
        /// </summary>
        [DataMember(Order = 6, EmitDefaultValue = false)]
        public DateTime? ProcessedOn { get; set; }
    }
}
