/*
 * Builds one audit record of a connection event, turning the account, database ids, action,
 * channel, addresses and client details into flat strings and stamping the UTC creation time. The
 * two constructors differ only in how on-premise addresses arrive: a sequence that is comma-joined
 * with quotes, or one string kept as given.
 */
using System;
using System.Collections.Generic;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;
using Rallavik.Online.OnlineBooking.Enums;
using ChannelType = Rallavik.Online.Infrastructure.ServiceBus.Enums.ChannelType;

namespace Rallavik.Online.OnlineBooking.Model.Audit
{
    public class ConnectionAudit
    {
        public ConnectionAudit(Guid accountId, List<Guid> databaseIds, ConnectionAction connectionAction, IEnumerable<OnPremiseAddress> onPremiseAddresses, ChannelType? channelType = default, string publicIpAddress = "", string localIpAddress = "", string clientMachineName = null, Version clientVersion = null, string details = "")
        {
            // Each database id is quoted and the ids are joined with commas into a single string.
            AccountId = accountId;
            DatabaseIds = databaseIds.ToCommaDelimitedString(enquote: true);
            Action = connectionAction.GetName();
            IpAddress = $"{(publicIpAddress ?? "N/A")}-{(localIpAddress ?? "N/A")}";
            OnPremiseAddressesFlattened = onPremiseAddresses.ToCommaDelimitedString(enquote: true);
            ChannelType = channelType.GetName();
            ClientMachineName = clientMachineName;
            // A missing version stays null rather than becoming an empty string.
            ClientVersion = clientVersion != null ? clientVersion.ToString() : null;
            Details = details;
            CreatedOn = DateTime.UtcNow;
        }

        public ConnectionAudit(Guid accountId, List<Guid> databaseIds, ConnectionAction connectionAction, string onPremiseAddress, ChannelType? channelType = default, string publicIpAddress = "", string localIpAddress = "", string clientMachineName = null, Version clientVersion = null, string details = "")
        {
            AccountId = accountId;
            DatabaseIds = databaseIds.ToCommaDelimitedString(enquote: true);
            Action = connectionAction.GetName();
            IpAddress = $"{(publicIpAddress ?? "N/A")}-{(localIpAddress ?? "N/A")}";
            // The caller's string is stored as it is, with no quoting or joining.
            OnPremiseAddressesFlattened = onPremiseAddress;
            // A null channel type leaves ChannelType null.
            ChannelType = channelType?.GetName();
            ClientMachineName = clientMachineName;
            ClientVersion = clientVersion != null ? clientVersion.ToString() : null;
            Details = details;
            CreatedOn = DateTime.UtcNow;
        }

        public Guid AccountId { get; set; }
        public string DatabaseIds { get; set; }
        public string Action { get; set; }
        public string IpAddress { get; set; }
        public string OnPremiseAddressesFlattened { get; set; }
        public string ChannelType { get; set; }
        public string ClientMachineName { get; set; }
        public string ClientVersion { get; set; }
        public string Details { get; set; }
        public DateTime CreatedOn { get; set; }
    }
}
