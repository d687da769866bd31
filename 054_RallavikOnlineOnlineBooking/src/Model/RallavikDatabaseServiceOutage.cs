/*
 * Tracks a database's service-outage state, with heartbeat, notification, roundtrip and
 * connection-switch bookkeeping and a copy method.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Only the two ids are DataMembers, and data contracts are opt-in, so a serialized copy
    /// carries just those ids.
    /// </summary>
    [DataContract]
    public class RallavikDatabaseServiceOutage
    {
        public RallavikDatabaseServiceOutage()
        {
        }

        /// <summary>
        /// IsRequired makes data-contract deserialization fail when the id is absent, in addition
        /// to the validation attribute.
        /// </summary>
        [Required]
        [DataMember(IsRequired = true, Order = 1)]
        public Guid RallavikDatabaseId { get; set; }

        [Required]
        [DataMember(Order = 2)]
        public Guid AccountId { get; set; }

        [OnlyOnline]
        public DatabaseState TargetState { get; set; }

        [OnlyOnline]
        public DateTime HeartbeatTime { get; set; }

        [OnlyOnline]
        public DateTime OutageNotificationLastSentOn { get; set; }

        [OnlyOnline]
        public DateTime RoundtripAttempted { get; set; }

        [OnlyOnline]
        public int FailedRoundtripAttemptsNumber { get; set; }

        [OnlyOnline]
        public string LastAttemptedOnPremiseAddress { get; set; }

        [OnlyOnline]
        public int SwitchConnectionAttempts { get; set; }

        /// <summary>
        /// Copies all nine properties; each is a value type or an immutable string, so the copy
        /// shares no mutable state with the source.
        /// </summary>
        public RallavikDatabaseServiceOutage Clone()
        {
            return new RallavikDatabaseServiceOutage
            {
                RallavikDatabaseId = RallavikDatabaseId,
                AccountId = AccountId,
                TargetState = TargetState,
                HeartbeatTime = HeartbeatTime,
                OutageNotificationLastSentOn = OutageNotificationLastSentOn,
                RoundtripAttempted = RoundtripAttempted,
                FailedRoundtripAttemptsNumber = FailedRoundtripAttemptsNumber,
                LastAttemptedOnPremiseAddress = LastAttemptedOnPremiseAddress,
                SwitchConnectionAttempts = SwitchConnectionAttempts
            };
    }
    }
}
