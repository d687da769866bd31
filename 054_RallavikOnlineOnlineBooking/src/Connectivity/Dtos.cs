/*
 * Data contracts for deregistering and registering on-premise addresses, and for connecting one
 * on-premise address to a list of databases. The register request keeps addresses and database ids
 * in two separate lists, and nothing here links their entries. Every list is null unless assigned.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure;

namespace Rallavik.Online.OnlineBooking.Connectivity
{
    [DataContract]
    public class DeregisterDatabasesRequest
    {
        [DataMember(Order = 1)]
        public List<OnPremiseAddress> OnPremiseAddresses { get; set; }
    }

    [DataContract]
    public class RegisterDatabasesRequest
    {
        [DataMember(Order = 1)]
        public List<OnPremiseAddress> OnPremiseAddresses { get; set; }

        [DataMember(Order = 2)]
        public List<Guid> DatabaseIds { get; set; }
    }

    [DataContract]
    public class OnPremiseConnectionRequest
    {
        [DataMember(Order = 1)]
        public OnPremiseAddress Address { get; set; }

        [DataMember(Order = 2)]
        public List<Guid> Databases { get; set; }
    }
}
